' Tests for the messages menu, run against a database that each test fills with Ejecutar and reads
' back with Leer. Every test opens the menu through Abrir, acts on its buttons, and checks either
' the data or the state of the menu's controls. Pulsar is the link to modal windows: it clicks a
' button and runs the user's actions inside the dialog that opens. The constructor runs before
' each test and clears the menu's shared instance.
Imports System.Windows.Forms
Imports EnvioMensajes

Public Class EnvioMensajesTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so this reset happens before every test;
    ''' reflection is needed because the field is shared and non-public.
    ''' </summary>
    Public Sub New()
        ' Un menú que una prueba fallida dejó sin cerrar no pasa a la siguiente.
        GetType(frmPrincipal).GetField("instancia_frmPrincipal", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
    End Sub

    ' El menú como lo abre el inicio (conexion disco proc tamaño idioma).
    Private Function Abrir() As frmPrincipal
        Dim f = frmPrincipal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "Castellano")
        f.Show()
        ' Lets the Load and Shown handlers run before a test reads the button states.
        Application.DoEvents()
        Return f
    End Function

    ' Pulsa el botón y, en la ventana modal que abra, hace lo que haría el usuario.
    Private Shared Sub Pulsar(boton As Control, usuario As Action(Of Form))
        Dim fallo As Exception = Nothing
        ' PerformClick blocks while ShowDialog runs, so the dialog can only be reached from a
        ' timer whose ticks are handled in the dialog's own message loop.
        Dim t As New Timer() With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim modal = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(m) m.Modal)
                               If modal Is Nothing Then Return
                               ' Stopped before the user action runs, so the action runs once even
                               ' if it opens a further modal window.
                               t.Stop()
                               Try
                                   usuario(modal)
                               Catch ex As Exception
                                   ' Kept and rethrown after the click returns, since an exception
                                   ' thrown inside Tick would surface inside the dialog's loop.
                                   fallo = ex
                               End Try
                               ' Closing any dialog the action left open lets ShowDialog, and with
                               ' it PerformClick, return.
                               If Not modal.IsDisposed AndAlso modal.Visible Then modal.Close()
                           End Sub
        t.Start()
        Try
            ' Late binding through Object lets any control that has PerformClick be pressed.
            CType(boton, Object).PerformClick()
        Finally
            ' Stops the timer even when no modal window ever opened.
            t.Stop()
        End Try
        If fallo IsNot Nothing Then Throw New Exception("En el diálogo", fallo)
    End Sub

    <Fact>
    Public Sub SinServicioLosEnviosEstanApagadosYConServicioEncendidos()
        Dim f = Abrir()
        Assert.False(Ctl(Of Button)(f, "btnEnvioPuntual").Enabled)
        f.Close()

        Ejecutar("INSERT INTO Servicio (Servicio) VALUES ('Mensajes')")
        f = Abrir()
        Assert.True(Ctl(Of Button)(f, "btnEnvioPuntual").Enabled)
        Assert.True(Ctl(Of Button)(f, "cmdCumples").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub AltaDeContactosGuardaElServicioYEnciendeLosEnvios()
        Dim f = Abrir()
        Pulsar(Ctl(Of Button)(f, "bt_Alta"), Sub(d)
                                                  ' The apostrophe checks that the name is quoted
                                                  ' correctly when it is saved.
                                                  Ctl(Of TextBox)(d, "txtNombre").Text = "O'Neil"
                                                  Ctl(Of Button)(d, "bt_aceptar").PerformClick()
                                              End Sub)
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Servicio")))
        Assert.Equal("O'Neil", Leer("SELECT Servicio FROM Servicio"))
        Assert.True(Ctl(Of Button)(f, "btnPlantillas").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub AltaSinNombreAvisaYNoGuarda()
        Dim f = Abrir()
        ' Accepting with an empty name opens a second modal; NotSame checks that this notice, not
        ' the form itself, is the last modal found.
        Pulsar(Ctl(Of Button)(f, "bt_Alta"), Sub(d) Pulsar(Ctl(Of Button)(d, "bt_aceptar"), Sub(aviso) Assert.NotSame(d, aviso)))
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Servicio")))
        Assert.False(Ctl(Of Button)(f, "btnPlantillas").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub CorreosEnviadosAbreLasEstadisticasDeLasFechasElegidas()
        Ejecutar("INSERT INTO Servicio (Servicio) VALUES ('Mensajes')")
        Dim f = Abrir()
        Pulsar(Ctl(Of Button)(f, "btnCorreosEnviados"), Sub(d)
                                                             Ctl(Of MonthCalendar)(d, "mcDesde").SetDate(New Date(2024, 3, 1))
                                                             Ctl(Of MonthCalendar)(d, "mcHasta").SetDate(New Date(2024, 3, 31))
                                                             Ctl(Of Button)(d, "cmdAceptar").PerformClick()
                                                         End Sub)
        ' Single fails if no statistics window opened, or if more than one did.
        Dim est = Application.OpenForms.OfType(Of frmEstadisticas)().Single()
        Assert.Equal(New Date(2024, 3, 1), est.Desde)
        Assert.Equal(New Date(2024, 3, 31), est.Hasta)
        f.Close()
    End Sub

    <Fact>
    Public Sub FelicitacionesMuestraLosClientes()
        Ejecutar("INSERT INTO Servicio (Servicio) VALUES ('Mensajes')",
                 "INSERT INTO CLIENTES (Codigo, Nombre) VALUES (1, 'Ana')",
                 "INSERT INTO CLIENTES (Codigo, Nombre) VALUES (2, 'Luis')")
        Dim f = Abrir()
        ' Starts at -1, so a dialog that never opened cannot pass as zero rows.
        Dim filas As Integer = -1
        Pulsar(Ctl(Of Button)(f, "cmdCumples"), Sub(d) filas = CType(d, frmListaClientesPromos).Datos.Tables(0).Rows.Count)
        Assert.Equal(2, filas)
        f.Close()
    End Sub
End Class
