' Checks the exact text that utVisor and frmPrincipal send to the customer display, through a
' pseudoterminal. PuertoDePrueba opens the master side and exposes the slave's path. utVisor gets
' that path directly, while the form reaches it only after Enlazar links a COMn name to it in the
' test folder and makes that folder current. Tests that change the current folder restore it in
' Finally.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Visor

''' <summary>
''' El visor de las pruebas: un par de pseudoterminales. El programa abre el esclavo como su puerto serie
''' y la prueba lee del maestro lo que le llega (senales_pty.so deja a Mono abrir un pseudoterminal).
''' </summary>
Friend NotInheritable Class PuertoDePrueba
    Private Declare Function posix_openpt Lib "libc" (flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (fd As Integer) As IntPtr
    Private Declare Function read Lib "libc" (fd As Integer, buf As Byte(), n As Long) As Long
    Private Declare Function symlink Lib "libc" (destino As String, nombre As String) As Integer

    Private ReadOnly maestro As Integer = posix_openpt(&H902) ' O_RDWR | O_NOCTTY | O_NONBLOCK
    Public ReadOnly Esclavo As String

    Public Sub New()
        ' grantpt and unlockpt must come before the slave is opened; only then does ptsname give
        ' its path.
        grantpt(maestro)
        unlockpt(maestro)
        Esclavo = Marshal.PtrToStringAnsi(ptsname(maestro))
    End Sub

    ''' <summary>Mono abre un puerto "COMn" como el fichero de ese nombre de la carpeta actual.</summary>
    Public Sub Enlazar(carpeta As String, puerto As String)
        Environment.CurrentDirectory = carpeta
        ' The link is named like the port, points at the slave and is resolved from the current
        ' folder.
        symlink(Esclavo, Path.Combine(carpeta, puerto))
    End Sub

    ''' <summary>Lo que ha llegado al visor desde la última lectura.</summary>
    Public Function Leer() As String
        Dim texto = "", buf(255) As Byte, vacias = 0
        ' Reading stops after four empty reads in a row, 50 ms apart, so about 200 ms of silence
        ' ends it; any data resets the count.
        Do While vacias < 4
            Dim n = read(maestro, buf, buf.Length)
            If n > 0 Then texto &= Text.Encoding.ASCII.GetString(buf, 0, n) : vacias = 0 Else vacias += 1 : Threading.Thread.Sleep(50)
        Loop
        Return texto
    End Function
End Class

Public Class VisorTests
    Inherits PruebaConBaseDatos

    Private ReadOnly puerto As New PuertoDePrueba
    Private ReadOnly carpetaInicial As String = Environment.CurrentDirectory
    ''' <summary>
    ''' Every message to the display begins with a carriage return and a form feed.
    ''' </summary>
    Private Const INICIO As String = vbCr & vbFormFeed

    Private Function Abrir() As frmPrincipal
        Dim f As New frmPrincipal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "Castellano")
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub ElVisorMuestraLasDosLineas()
        Dim visor As New utVisor(puerto.Esclavo)

        Assert.False(visor.MostrarTexto("HOLA", "PAN", "1,50"))
        ' Worked example in 20 columns: HOLA leaves 16 free, so it gets 8 leading spaces; PAN,
        ' then 13 spaces, then 1,50 fill the second line to 20, with the price right-aligned.
        Assert.Equal(INICIO & "        HOLA" & vbCrLf & "PAN             1,50", puerto.Leer())

        Assert.False(visor.MostrarTexto("HOLA", "ADIOS"))
        Assert.Equal(INICIO & "        HOLA" & vbCrLf & "        ADIOS", puerto.Leer())
    End Sub

    <Fact>
    Public Sub CargaLaConfiguracionDeEsteDiscoYProcesador()
        ' The form must take the D1 row, not the D2 one.
        Ejecutar("INSERT INTO T_PANEL_HMI (Disco, Procesador, Con1_1, Con1_2) VALUES ('D2', 'P1', 'OTRO', 'COM4')",
                 "INSERT INTO T_PANEL_HMI (Disco, Procesador, Con1_1, Con1_2) VALUES ('D1', 'P1', 'BIENVENIDO', 'COM3')")

        Dim f = frmPrincipal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "Castellano")
        f.Show()

        Assert.True(Ctl(Of RadioButton)(f, "opt_Com3").Checked)
        Assert.False(Ctl(Of RadioButton)(f, "opt_Com1").Checked)
        Assert.Equal("BIENVENIDO", Ctl(Of TextBox)(f, "txtLinea1").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub AceptarMuestraElSaludoYLoGuarda()
        Ejecutar("INSERT INTO T_VAR_GLOBALES (nombre_proyecto) VALUES ('TIENDA')")
        puerto.Enlazar(carpeta, "COM2")
        Try
            Dim f = Abrir()
            Assert.Equal(Space(6) & "TIENDA" & Space(6), Ctl(Of TextBox)(f, "txtLinea1").Text)
            Ctl(Of RadioButton)(f, "opt_Com2").Checked = True

            Assert.Empty(PulsarCerrandoAvisos(Ctl(Of Button)(f, "cmdAceptar")))

            ' The 18-character greeting gets one more leading space to centre it in 20 columns;
            ' VelEnvio and DuracionTexto fill the second line the way product and price do.
            Assert.Equal(INICIO & Space(7) & "TIENDA" & Space(6) & vbCrLf & "9600 bps        Fijo", puerto.Leer())
            Assert.Equal("COM2", Leer("SELECT Con1_2 FROM T_PANEL_HMI WHERE Disco = 'D1' AND Procesador = 'P1' AND Con1_1 = '      TIENDA      '"))
        Finally
            Environment.CurrentDirectory = carpetaInicial
        End Try
    End Sub

    <Fact>
    Public Sub SinVisorEnElPuertoNoGuarda()
        ' With no link here, opening the port fails and nothing is saved.
        Environment.CurrentDirectory = carpeta
        Try
            Dim f = Abrir()
            Assert.Equal("error", PulsarCerrandoAvisos(Ctl(Of Button)(f, "cmdAceptar")).Last())
            Assert.Equal(0L, Leer("SELECT COUNT(*) FROM T_PANEL_HMI"))
        Finally
            Environment.CurrentDirectory = carpetaInicial
        End Try
    End Sub

    <Fact>
    Public Sub CentraLasLineasRedondeandoLosEspaciosAlPar()
        Dim visor As New utVisor(puerto.Esclavo)
        visor.MostrarTexto("ABCDE", "ABCDEFG")
        ' The free space is 15 and 13, which halves to 7.5 and 6.5; rounding half to even gives 8
        ' and 6 leading spaces.
        Assert.Equal(INICIO & Space(8) & "ABCDE" & vbCrLf & Space(6) & "ABCDEFG", puerto.Leer())
    End Sub

    <Fact>
    Public Sub AcortaLineaYProductoLargosConPuntos()
        Dim visor As New utVisor(puerto.Esclavo)
        visor.MostrarTexto("UNA LINEA DE MAS DE VEINTE", "PRODUCTO DE 16 C", "9,99")
        ' Line one is cut to 20 characters; product plus price exceed 20, so the product keeps 14
        ' characters and two dots before the price.
        Assert.Equal(INICIO & "UNA LINEA DE MAS DE " & vbCrLf & "PRODUCTO DE 16..9,99", puerto.Leer())
    End Sub
End Class
