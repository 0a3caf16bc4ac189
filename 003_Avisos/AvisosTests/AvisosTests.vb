' xUnit tests that open each notice form over a fresh Access database, press its buttons and check
' which panels show, what the labels say and which modal window each button opens. xUnit builds a
' new instance for every test, so each test gets its own temporary folder, connection and sizer
' from the constructor, and Dispose removes them afterwards. Control finds controls by name at any
' depth. ModalDe closes the dialog that a click blocks on. Esperar keeps the message loop running
' so the forms' own timers fire while the test waits.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports Avisos

Public Class AvisosTests
    Implements IDisposable

    ' Cada prueba trabaja sobre una base de datos nueva, que el sustituto de OleDb crea desde schema/.
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Opened once in the constructor and handed to every form under test, which read colours,
    ''' translations and sizes through it.
    ''' </summary>
    Private ReadOnly cn As OleDbConnection
    ''' <summary>
    ''' Built from the same connection with empty disk and processor strings, like the forms in
    ''' these tests.
    ''' </summary>
    Private ReadOnly tam As Utilidades.Redimensionar

    Public Sub New()
        Directory.CreateDirectory(carpeta)
        ' The database file lives inside the random folder, so deleting the folder in Dispose
        ' removes it too.
        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "BaseDatos.accdb"))
        cn.Open()
        tam = New Utilidades.Redimensionar(cn, "", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is closed first because Access keeps the file open while connected, and
        ' the recursive delete would fail on it.
        cn.Close()
        Directory.Delete(carpeta, True)
    End Sub

    Private Shared Function Control(Of T As Control)(f As Form, nombre As String) As T
        ' Find with searchAllChildren True reaches controls nested inside panels; if no control
        ' has that name, index 0 throws, so a renamed control fails the test here.
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    ' Pulsa el botón y devuelve la ventana modal que abre, cerrada como la cerraría el usuario.
    Private Shared Function ModalDe(boton As Button) As Form
        Dim modal As Form = Nothing
        ' A Windows Forms timer ticks through the message loop, and ShowDialog keeps pumping that
        ' loop, so the tick runs while PerformClick is still blocked inside the dialog.
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                    ' The timer is stopped before Close so that a later tick
                                    ' cannot catch and close another modal window.
                                    If modal IsNot Nothing Then cerrar.Stop() : modal.Close()
                                End Sub
        cerrar.Start()
        boton.PerformClick()
        ' If the button opened no modal, PerformClick returns at once and modal stays Nothing,
        ' which makes the caller's IsType assertion fail.
        cerrar.Stop()
        Return modal
    End Function

    Private Shared Sub Esperar(milisegundos As Integer)
        Dim fin = Date.Now.AddMilliseconds(milisegundos)
        While Date.Now < fin
            Application.DoEvents()
            ' DoEvents lets the forms' timers tick, and the 10 ms sleep stops the loop from
            ' spinning; Esperar(100) makes about ten passes.
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub ModCaducado_AbreMaximizadoConElAvisoYRenovarAbreLaRenovacion()
        Dim f As New frmModCaducado(cn, "", "", tam, "castellano")
        f.Show()
        Assert.True(Control(Of Panel)(f, "frbisnieto").Visible)
        Assert.False(Control(Of Panel)(f, "frTPV").Visible)
        ' El resalto gira los colores de los paneles y, tras cuatro vueltas, los deja como estaban.
        Dim padre = Control(Of Panel)(f, "frPadre")
        Dim colorInicial = padre.BackColor
        Dim cambiado As Boolean = False
        ' 30 samples of 100 ms give about three seconds; OrElse keeps cambiado True once any
        ' sample differs, and the assertion after the loop requires that the cycle has ended
        ' within that time.
        For n = 1 To 30
            Esperar(100)
            cambiado = cambiado OrElse padre.BackColor <> colorInicial
        Next
        Assert.True(cambiado)
        Assert.Equal(colorInicial, padre.BackColor)

        Dim renovacion = ModalDe(Control(Of Button)(f, "Button5"))
        Assert.IsType(Of frmRenovacion)(renovacion)
        Assert.Equal("RENOVACIÓN DE LA LICENCIA", Control(Of Label)(renovacion, "Label1").Text)
        Assert.True(f.Visible)

        Control(Of Button)(f, "cmd_Salir").PerformClick()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub AvisoLimite_CabeceraPorTablaRenovarYCerrar()
        Dim inventario As New frmAvisoLimite(cn, "", "", tam, "ESP", "inventario")
        ' This form is never shown, so the header text comes from the constructor alone.
        Assert.Equal("AVISOS DE LOS BIENES DEL INVENTARIO DEL ", Control(Of Label)(inventario, "Label1").Text)

        Dim f As New frmAvisoLimite(cn, "", "", tam, "ESP", "CLIENTES")
        f.Show()
        Assert.Equal("AVISOS", Control(Of Label)(f, "Label1").Text)
        Assert.True(Control(Of Panel)(f, "Panel3").Visible)
        Assert.Equal("Ha alcanzado el límite de registros de esta versión.", Control(Of Label)(f, "Label21").Text)

        Assert.IsType(Of frmRenovacion)(ModalDe(Control(Of Button)(f, "Button5")))
        Control(Of Button)(f, "Button2").PerformClick()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub AvisoBaseDatos_ComprarAbreLaInformacionDeSqlServer()
        Dim f As New frmAvisoBaseDatos(cn, "", "", tam, "ES_es")
        f.Show()
        Dim info = ModalDe(Control(Of Button)(f, "cmdComprar"))
        Assert.IsType(Of frmAvisoInfoSqlServer)(info)
        Assert.Equal("ERROR DE CONEXIÓN", Control(Of Label)(info, "Label2").Text)
        Assert.Equal("ERROR EN LOCALIZAR SERVER SQL", Control(Of Label)(info, "Label3").Text)
        Control(Of Button)(f, "Button2").PerformClick()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub AvisosDeslizantes_MuestranSuPanelYSuFecha()
        Dim fecha As New Date(2027, 3, 31)
        Dim aviso As New frmAviso(cn, "", "", tam, New Point(10, 20), New Size(618, 80), "castellano", fecha, frmAviso.aviso_anual)
        aviso.Show()
        Assert.True(Control(Of Panel)(aviso, "frAvisoRenovacion").Visible)
        Assert.False(Control(Of Panel)(aviso, "frAvisoCaducidadMantenimiento").Visible)
        ' Se despliega y, pasados tres segundos, se recoge y se cierra solo.
        Esperar(5000)
        Assert.False(aviso.Visible)

        Dim tpv As New frmAvisoCaducidadTPV(cn, "", "", tam, New Point(10, 20), New Size(445, 305), "ES-ES", fecha)
        tpv.Show()
        ' The expected text uses ToShortDateString, so it follows the current culture's date
        ' format.
        Assert.Equal("Su licencia caduca el día " & fecha.ToShortDateString & ".", Control(Of Label)(tpv, "lblInfoCad").Text)
        tpv.Close()

        Dim urgente As New frmAvisoError(cn, "", "", tam, New Point(10, 20), New Size(757, 259), "castellano", frmAvisoError.aviso_urgente)
        urgente.Show()
        Assert.True(Control(Of Panel)(urgente, "frUrgente").Visible)
        Control(Of Button)(urgente, "cmdMasInfo").PerformClick()
        Assert.True(Control(Of Panel)(urgente, "frMasInfo").Visible)
        Assert.False(Control(Of Panel)(urgente, "frUrgente").Visible)
        urgente.Close()
    End Sub
End Class
