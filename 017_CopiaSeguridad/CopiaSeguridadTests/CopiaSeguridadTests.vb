' Drives frm_copiaSeguridad on an Access database through its buttons and checks what it leaves
' behind: a zip backup, the restore numbers written as text files with the restore program
' started, and the palette and regional-settings buttons. The timer started in the constructor
' answers the save dialog and message boxes that a click opens and blocks in. It types
' nombreCopia, which each test sets before clicking. Each test gets its own temporary folder,
' while the restore tests work in the program folder; Dispose deletes that folder and every file
' listed in ficheros.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports CopiaSeguridad

Public Class CopiaSeguridadTests
    Implements IDisposable

    Private Const DISCO As String = "D1", PROC As String = "P1"
    ''' <summary>
    ''' A new random folder name for each instance; xUnit builds one instance per test, so tests
    ''' never share backups.
    ''' </summary>
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), "copia" & Guid.NewGuid().ToString("N"))
    ' The restore only runs on the database of the program folder, and writes its files there.
    Private ReadOnly programa As String = Application.StartupPath
    ''' <summary>
    ''' Everything a restore test can leave in the program folder, including the fake restore
    ''' program and its start marker; File.Delete does not fail on one that was never created.
    ''' </summary>
    Private ReadOnly ficheros As String() = {"BaseDatos.accdb", "NumFactura.txt", "NumRectificativa.txt", "RecuperarBaseDatos.exe", "restaurar.txt"}
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it still fires while a modal dialog opened
    ''' by a click runs its own message loop.
    ''' </summary>
    Private ReadOnly atender As New Timer() With {.Interval = 100}
    Private nombreCopia As String

    Public Sub New()
        Directory.CreateDirectory(carpeta)
        ' Each tick answers the dialog the form opens: the save dialog gets the file name, a message box is closed.
        AddHandler atender.Tick, Sub()
                                     For Each abierto As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         ' The save dialog is recognised by its type name; its
                                         ' file-name combo still shows the proposed name
                                         ' BASEDATOS, which is replaced by nombreCopia before Save
                                         ' is pressed.
                                         If abierto.GetType().Name = "DialogForm" Then
                                             abierto.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "BASEDATOS").Text = nombreCopia
                                             abierto.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                         ElseIf abierto.GetType().Name.StartsWith("MessageBox") Then
                                             abierto.Close()
                                         End If
                                     Next
                                 End Sub
        atender.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        atender.Dispose()
        Directory.Delete(carpeta, True)
        For Each nombre In ficheros
            File.Delete(Path.Combine(programa, nombre))
        Next
    End Sub

    Private Shared Function Abrir(ruta As String) As OleDbConnection
        ' Always the file BaseDatos.accdb inside the given folder, through the ACE OLE DB
        ' provider; the connection is returned open and the caller closes it.
        Dim conexion As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ruta & "\BaseDatos.accdb")
        conexion.Open()
        Return conexion
    End Function

    Private Shared Sub Ejecutar(conexion As OleDbConnection, sql As String)
        Using cmd As New OleDbCommand(sql, conexion)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Mostrar(conexion As OleDbConnection) As frm_copiaSeguridad
        ' Disk D1 and processor P1 identify the form; the resizing helper gets the same connection
        ' and values, and the language is castellano.
        Dim f As New frm_copiaSeguridad(conexion, DISCO, PROC, New Utilidades.Redimensionar(conexion, DISCO, PROC), "castellano")
        f.Show()
        Return f
    End Function

    Private Shared Function Boton(f As Form, nombre As String) As Control
        ' Searches nested containers too and takes the first match; a missing name throws an index
        ' error, which fails the test.
        Return f.Controls.Find(nombre, True)(0)
    End Function

    ' Prepares a restore with these numbers on the database of the program folder, where the last invoice
    ' is 120 and the last credit note 7; the restore program is a script that records that it started.
    Private Function Restaurar(factura As String, rectificativa As String) As frm_copiaSeguridad
        Dim marca = Path.Combine(programa, "restaurar.txt")
        ' A shell script under the restore program's name: once executable, starting it only
        ' creates the marker file, so the marker proves the form launched it.
        File.WriteAllText(Path.Combine(programa, "RecuperarBaseDatos.exe"), "#!/bin/sh" & vbLf & "touch '" & marca & "'" & vbLf)
        ' WaitForExit makes sure the permission is set before the form can try to start the
        ' script.
        Process.Start("chmod", "+x """ & Path.Combine(programa, "RecuperarBaseDatos.exe") & """").WaitForExit()
        Dim conexion = Abrir(programa)
        Ejecutar(conexion, "INSERT INTO BASE_CONTROL_FACTURA (ID_TPV_CONTROL_FACTURA) VALUES (120)")
        Ejecutar(conexion, "INSERT INTO BASE_CONTROL_FACT_RECTI (ID_TPV_CONTROL_FACT_RECTI) VALUES (7)")
        Dim f = Mostrar(conexion)
        ' The numbers are typed after cmdRestaurarCopia and before bt_aceptar, the click that
        ' reads them.
        CType(Boton(f, "cmdRestaurarCopia"), Button).PerformClick()
        Boton(f, "txtNumFacInicial").Text = factura
        Boton(f, "txtNumRectInicial").Text = rectificativa
        CType(Boton(f, "bt_aceptar"), Button).PerformClick()
        ' The restore program runs as a separate process, so the marker can appear late; up to 30
        ' checks of 100 ms give it about three seconds.
        For i = 1 To 30
            If File.Exists(marca) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        conexion.Close()
        Return f
    End Function

    <Fact>
    Public Sub Copia_ComprimeLaBaseDeDatosAbierta()
        ' Set before the clicks so the timer can type it into the save dialog.
        nombreCopia = Path.Combine(carpeta, "BASEDATOS[prueba].zip")
        Using conexion = Abrir(carpeta)
            Dim f = Mostrar(conexion)
            CType(Boton(f, "cmdCopia"), Button).PerformClick()
            CType(Boton(f, "cmdAceptar"), Button).PerformClick()
            f.Close()
        End Using
        ' The zip must hold exactly one entry, the database, with the same size as the file in the
        ' folder, although the connection was still open when the copy was made.
        Using zip = Ionic.Zip.ZipFile.Read(nombreCopia)
            Assert.Equal({"BaseDatos.accdb"}, zip.EntryFileNames.ToArray())
            Assert.Equal(New FileInfo(Path.Combine(carpeta, "BaseDatos.accdb")).Length, zip("BaseDatos.accdb").UncompressedSize)
        End Using
    End Sub

    <Fact>
    Public Sub Restaurar_GuardaLosNumerosYArrancaElProgramaDeRestauracion()
        ' 121 follows the last invoice 120 and 8 the last credit note 7, so both numbers are
        ' written, the script runs and the form ends with OK.
        Dim f = Restaurar("121", "8")
        Assert.Equal("121", File.ReadAllText(Path.Combine(programa, "NumFactura.txt")))
        Assert.Equal("8", File.ReadAllText(Path.Combine(programa, "NumRectificativa.txt")))
        Assert.True(File.Exists(Path.Combine(programa, "restaurar.txt")))
        Assert.Equal(DialogResult.OK, f.DialogResult)
    End Sub

    <Fact>
    Public Sub Restaurar_NoArrancaSiLaFacturaNoEsPosteriorALaUltima()
        ' 120 equals the last invoice, so the invoice number is not written and nothing starts;
        ' the credit-note number 8 is still written and the form stays open.
        Dim f = Restaurar("120", "8")
        Assert.False(File.Exists(Path.Combine(programa, "NumFactura.txt")))
        Assert.Equal("8", File.ReadAllText(Path.Combine(programa, "NumRectificativa.txt")))
        Assert.False(File.Exists(Path.Combine(programa, "restaurar.txt")))
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Color_PasaALaPaletaSiguiente_YBandera_AbreLaConfiguracionRegional()
        Using conexion = Abrir(carpeta)
            ' Two palettes and a colour count of 1 for the form named D1P1, disk and processor
            ' joined: the header starts with palette 1 and fr_Zoom2 moves it to palette 2.
            Ejecutar(conexion, "INSERT INTO Paleta (Id, padre_rgb) VALUES (1, '10;20;30')")
            Ejecutar(conexion, "INSERT INTO Paleta (Id, padre_rgb) VALUES (2, '40;50;60')")
            Ejecutar(conexion, "INSERT INTO ConteoColFormulario (nombre_formulario, ConteoCol) VALUES ('" & DISCO & PROC & "', 1)")
            Dim f = Mostrar(conexion)
            Assert.Equal(Drawing.Color.FromArgb(10, 20, 30), Boton(f, "fr_cabecera").BackColor)
            CType(Boton(f, "fr_Zoom2"), Button).PerformClick()
            Assert.Equal(Drawing.Color.FromArgb(40, 50, 60), Boton(f, "fr_cabecera").BackColor)

            Dim bandera = Boton(f, "Bandera")
            ' OnClick is protected, so it is called through reflection to run the flag's click
            ' handler.
            bandera.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bandera, {EventArgs.Empty})
            ' Single fails unless the click opened exactly one regional-settings form.
            Dim regional = Application.OpenForms.OfType(Of ConfRegional.frm_Principal)().Single()
            regional.Close()
            f.Close()
        End Using
    End Sub

End Class
