Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Emails

Public Class EmailsTests
    Inherits PruebaConBaseDatos

    ' La pantalla de filtros como la abre el inicio; deja al programa la conexión, el tamaño y el idioma.
    Private Function Principal() As frmPrincipal
        Return New frmPrincipal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
    End Function

    ' La lista de clientes que frmPrincipal abre. Su consulta (STR_LISTADO_*) no está en el repositorio:
    ' la prueba la da con las columnas que la rejilla enlaza.
    Private Function Listado() As frmListadoClientes
        Principal()
        Ejecutar("CREATE TABLE ListaPrueba (codigocliente INTEGER, Nombre TEXT, Apellidos TEXT, Email TEXT, importe REAL, visitas INTEGER)",
                 "INSERT INTO ListaPrueba VALUES (1, 'Ana', 'Gil', 'ana@x.es', 0, 0)",
                 "INSERT INTO ListaPrueba VALUES (2, 'Luis', 'Paz', 'luis@x.es', 0, 0)")
        Dim f As New frmListadoClientes("SELECT * FROM ListaPrueba ORDER BY codigocliente", False, False, "Todos")
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Marcar(f As Form, fila As Integer)
        Dim grid = Ctl(Of DataGridView)(f, "grid_Clientes")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns("Enviar").Index, fila)})
    End Sub

    ' Cuando se abre la ventana "nombre", hace en ella lo que haría el usuario.
    Private Shared Sub AlAbrir(nombre As String, usuario As Action(Of Form))
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = nombre AndAlso x.Visible)
                               If f Is Nothing Then Return
                               t.Stop()
                               usuario(f)
                           End Sub
        t.Start()
    End Sub

    ' Un servidor SMTP mínimo en 127.0.0.1: acepta una conexión y devuelve todo lo que el cliente escribió.
    Private Shared Function ServidorSmtp(ByRef puerto As Integer) As Task(Of String)
        Dim escucha As New TcpListener(IPAddress.Loopback, 0)
        escucha.Start()
        puerto = CType(escucha.LocalEndpoint, IPEndPoint).Port
        Return Task.Run(Function()
                            Using cliente = escucha.AcceptTcpClient(), flujo = cliente.GetStream(),
                                  lector As New StreamReader(flujo), escritor As New StreamWriter(flujo) With {.AutoFlush = True, .NewLine = vbCrLf}
                                escritor.WriteLine("220 prueba")
                                Dim todo As New Text.StringBuilder
                                Dim enDatos = False
                                Do
                                    Dim linea = lector.ReadLine()
                                    If linea Is Nothing Then Exit Do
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
                                escucha.Stop()
                                Return todo.ToString()
                            End Using
                        End Function)
    End Function

    <Fact>
    Public Sub Abrir_CargaLaPantallaYParaEnLaLecturaDeLaLicencia()
        Dim f = Principal()
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() f.Show())
        Assert.Contains("ObtenerTipoLic", ex.StackTrace)
    End Sub

    <Fact>
    Public Sub Listado_MarcarUnClienteYCopiarSuCorreo()
        Dim f = Listado()
        Assert.Equal("2", Ctl(Of TextBox)(f, "txtCantidad").Text)
        Marcar(f, 1)
        Assert.Equal("1", Ctl(Of TextBox)(f, "txtEmailsSeleccionados").Text)
        Ctl(Of Button)(f, "cmdCopiarEmails").PerformClick()
        Assert.Equal("luis@x.es", Ctl(Of TextBox)(f, "txtSeleccionados").Text)
    End Sub

    <Fact>
    Public Sub Enviar_SinCuentaLaPideYEnviaElCorreoAlServidorDado()
        Dim puerto As Integer
        Dim recibido = ServidorSmtp(puerto)
        Dim f = Listado()
        Marcar(f, 0)
        Dim fin As Boolean
        DarCuenta("127.0.0.1:" & puerto, Sub(env)
                                             Ctl(Of TextBox)(env, "txtAsunto").Text = "Ofertas"
                                             Ctl(Of TextBox)(env, "txtMensaje").Text = "Hola"
                                             Ctl(Of Button)(env, "cmdEnviar").PerformClick()
                                             Ctl(Of CheckBox)(env, "chkCondiciones").Checked = True
                                             Ctl(Of Button)(env, "cmdConfirmar").PerformClick()
                                             fin = Ctl(Of Label)(env, "lblFin").Visible
                                             env.Close()
                                         End Sub)
        Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
        Assert.True(recibido.Wait(10000))
        Assert.True(fin)
        Assert.Contains("MAIL FROM:<tienda@x.es>", recibido.Result)
        Assert.Contains("RCPT TO:<ana@x.es>", recibido.Result)
        Assert.Contains("Subject: Ofertas", recibido.Result)
        Assert.Contains("Hola", recibido.Result)
    End Sub

    ' Sin cuenta, frmEnvio la pide antes de abrirse (frmConfigEmail desde frmEnvio no guarda).
    Private Shared Sub DarCuenta(servidor As String, despues As Action(Of Form))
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
                                   Ctl(Of Button)(env, "Button1").PerformClick()
                                   Ctl(Of TextBox)(env, "txtUsuario").Text = "otra@x.es"
                                   Ctl(Of TextBox)(env, "txtContraseña").Text = "secreta"
                                   Ctl(Of Button)(env, "cmdGuardar").PerformClick()
                                   env.Close()
                               End Sub)
        Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
        Assert.Equal("otra@x.es|secreta|1", Leer("SELECT Email_Usuario & '|' & Contraseña_Usuario & '|' & Id_Usuario FROM Tbl_datos_usuario"))
    End Sub

    <Fact>
    Public Sub ConfigurarCuentaDesdeElMenu_LaGuarda()
        Dim f = Principal()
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
                                             cuenta = Ctl(Of Label)(env, "lblCuentaEnvios").Text
                                             recibido.Wait(10000)
                                             env.Close()
                                         End Sub)
        Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
        Assert.Equal("10 de 12", cuenta)
        Assert.Equal(10, recibido.Result.Split(CChar(vbLf)).Count(Function(l) l.StartsWith("RCPT TO:")))
    End Sub
End Class
