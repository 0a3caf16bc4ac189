' Tests for Form1, the maintenance screen, which finds a client database named
' <client>_clsDatos.mdb in the startup folder next to an empty <client>_clsDatosOtros.mdb marker.
' Cliente seeds the prueba database, renames it and writes the marker; Abrir shows the form;
' Pulsar clicks a button while a timer answers its dialogs; Leer checks the database afterwards.
' Dispose runs before and after each test, closing forms and deleting every matching file, so no
' client or backup carries over.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports Otros

Public Class OtrosTests
    Implements IDisposable

    ' Form1 looks for the client's marker and database beside the running program.
    Private ReadOnly programa As String = Application.StartupPath

    Public Sub New()
        ' Leftovers from an earlier run, such as a renamed database or a dated backup, would let
        ' Form1 find the wrong client. Cleaning first avoids that.
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' The pattern also matches the marker files and the dated backups made by compacting.
        For Each fichero In Directory.GetFiles(programa, "*_clsDatos*.mdb")
            File.Delete(fichero)
        Next
    End Sub

    ' The client's database (made from schema/prueba_clsdatos.mdb, then named as the client) with its marker.
    Private Sub Cliente(nombre As String, ParamArray sentencias As String())
        Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(programa, "Prueba_clsDatos.mdb"))
            cn.Open()
            For Each sentencia In sentencias
                Using cmd As New OleDbCommand(sentencia, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        ' The prueba database is moved rather than copied, so each test can set up only one
        ' client.
        If nombre <> "Prueba" Then File.Move(Path.Combine(programa, "Prueba_clsDatos.mdb"), Path.Combine(programa, nombre & "_clsDatos.mdb"))
        ' The marker only has to exist; it is written empty.
        File.WriteAllText(Path.Combine(programa, nombre & "_clsDatosOtros.mdb"), "")
    End Sub

    Private Function Leer(nombre As String, consulta As String) As Object
        Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(programa, nombre & "_clsDatos.mdb"))
            cn.Open()
            Using cmd As New OleDbCommand(consulta, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Abrir() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Boton(f As Form, nombre As String) As Button
        Return CType(f.Controls.Find(nombre, True)(0), Button)
    End Function

    ' Clicks, answering Yes to the questions, Aceptar on the dates dialog and closing the messages; returns
    ' the texts of the messages shown.
    Private Shared Function Pulsar(cual As Button) As List(Of String)
        Dim avisos As New List(Of String)
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    ' Each tick handles the first modal form found. The dates
                                    ' dialog is accepted without being recorded. For other forms,
                                    ' the private msgbox_text field is used when the form has one,
                                    ' otherwise the form's caption.
                                    Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                    If modal Is Nothing Then Return
                                    If TypeOf modal Is frmFechas Then
                                        Boton(modal, "cmdAceptar").PerformClick()
                                        Return
                                    End If
                                    Dim texto = modal.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                    avisos.Add(If(texto Is Nothing, modal.Text, CStr(texto.GetValue(modal))))
                                    ' The & is stripped so a mnemonic caption such as "&Yes" still
                                    ' matches. Forms without a Yes button are closed instead.
                                    Dim si = modal.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                    If si IsNot Nothing Then si.PerformClick() Else modal.Close()
                                End Sub
        cerrar.Start()
        Try
            ' The click blocks until every dialog it opens is closed. The timer ticks inside those
            ' modal loops, so Stop in Finally runs only after the whole action ends.
            cual.PerformClick()
        Finally
            cerrar.Stop()
        End Try
        Return avisos
    End Function

    <Fact>
    Public Sub AlAbrirEncuentraLaBaseDelClienteYMuestraSusBotones()
        Cliente("Prueba", "INSERT INTO CElemental (Ticketbai) VALUES (True)")

        Dim f = Abrir()

        Assert.True(Boton(f, "Button10").Visible)
        Assert.True(Boton(f, "btnDindep").Visible)
        ' With the marker present and a Ticketbai row, the two buttons show and cmdIntegridad
        ' stays hidden. Compare the last test, where it is visible.
        Assert.False(Boton(f, "cmdIntegridad").Visible)
    End Sub

    <Fact>
    Public Sub CompactarGuardaElOriginalConLaFechaYDejaLaCopiaConSuNombre()
        Cliente("Prueba", "INSERT INTO tsubcta (Uempresa1) VALUES ('dato')")
        Dim f = Abrir()

        Dim avisos = Pulsar(Boton(f, "btnCompactar"))

        Assert.Contains("Se ha compactado la base de datos.", avisos)
        Assert.Equal("dato", Leer("Prueba", "SELECT Uempresa1 FROM tsubcta"))
        Dim hoy = Date.Now
        ' The original is kept under its name plus the day, month and year with no zero padding.
        ' The compacted copy takes back the plain name and still holds the seeded row.
        Assert.True(File.Exists(Path.Combine(programa, "Prueba_clsDatos_" & hoy.Day & "_" & hoy.Month & "_" & hoy.Year & ".mdb")))
    End Sub

    <Fact>
    Public Sub LimpiarTemporalesVaciaLasTablasYLosApuntesViejos()
        Cliente("Prueba", "INSERT INTO temptfpi (Id) VALUES (1)", "INSERT INTO ttemptpvd (Id) VALUES (1)",
                "INSERT INTO EmpresaF (claveCertificado, Nombrecertificado) VALUES ('', '')",
                "INSERT INTO tsubcta (Uempresa1, Ufecha) VALUES ('', #2000-01-01#)",
                "INSERT INTO tsubcta (Uempresa1, Ufecha) VALUES ('', #" & Date.Now.ToString("yyyy-MM-dd") & "#)")
        Dim f = Abrir()

        Dim avisos = Pulsar(Boton(f, "btnLimpiarTemporales"))

        Assert.Contains("Se han borrado los temporales.", avisos)
        ' Both temporary tables are emptied.
        Assert.Equal(0L, CLng(Leer("Prueba", "SELECT COUNT(*) FROM temptfpi")) + CLng(Leer("Prueba", "SELECT COUNT(*) FROM ttemptpvd")))
        ' The EmpresaF row with an empty certificate is removed.
        Assert.Equal(0L, CLng(Leer("Prueba", "SELECT COUNT(*) FROM EmpresaF")))
        ' The tsubcta row dated 2000 is deleted and today's row is kept.
        Assert.Equal(1L, CLng(Leer("Prueba", "SELECT COUNT(*) FROM tsubcta")))
    End Sub

    <Fact>
    Public Sub ComprobarEscalaLeeElValorDelMotorDeOffice()
        ' The machine key is created even though the form's message only reflects the user value
        ' 2. Both subtrees are deleted in Finally whether or not the assertion passes.
        Dim maquina = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Office\16.0")
        Dim usuario = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\16.0")
        usuario.SetValue("LibraryEngineType", 2)
        Try
            Dim f = Abrir()

            Assert.Equal({"La cifra de redondeos se encuentra establecida en 2."}, Pulsar(Boton(f, "cmdComprobarEscala")))
        Finally
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Office")
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft\Office")
        End Try
    End Sub

    <Fact>
    Public Sub IntegridadRecalculaElImpuestoDeLasVentasDelDia()
        Dim hoy = "#" & Date.Now.ToString("yyyy-MM-dd") & "#"
        Cliente("DormeVo", "INSERT INTO tdetallefra (Dnumfra, NumFactAlbar, Ffecha, DCoste, ImpuestoIncluido) VALUES (7, 7, " & hoy & ", 0, False)",
                "INSERT INTO tmeans (NumFra, Dffvend, unidadMedida, civa, Ffac618, SuplidoFra, Dfac65, pdto) VALUES (7, 1, 3, 3, 1, 100, 10, 21)")
        Dim f = Abrir()

        Pulsar(Boton(f, "cmdIntegridad"))

        ' 21 % of the base less the header discount: (100 - 10) * 0.21.
        Assert.Equal(18.9, CDbl(Leer("DormeVo", "SELECT ImporCosteSiva FROM tmeans")), 6)
        ' The same cost is also written to the detail line for that day.
        Assert.Equal(18.9, CDbl(Leer("DormeVo", "SELECT DCoste FROM tdetallefra")), 6)
        Assert.Equal("Fin, se han corregido las bases imponibles.", CType(f.Controls.Find("Label3", True)(0), Label).Text)
    End Sub

    <Fact>
    Public Sub AbonosTpvNumeraYCopiaLaBaseEnLasLineasDeReferencia()
        Cliente("Prueba", "INSERT INTO CElemental (Ticketbai) VALUES (True)", "INSERT INTO Empresa (NumFraCabono) VALUES (55)",
                "INSERT INTO tmeans (NumFra, Referencia, NumFactAlbar) VALUES (2252470, 900, 12)",
                "INSERT INTO tmeans (NumFra, liquido) VALUES (900, 5)")
        Dim f = Abrir()

        Pulsar(Boton(f, "Button10"))

        ' The credit-note line takes its number, 55, from Empresa.NumFraCabono.
        Assert.Equal(55L, CLng(Leer("Prueba", "SELECT numfac FROM tmeans WHERE NumFra=2252470")))
        Assert.Equal("12 12 12", CStr(Leer("Prueba", "SELECT iva2 & ' ' & civa2 & ' ' & ArticuloRecargoIva1 FROM tmeans WHERE NumFra=900")))
        ' Its ImporCosteSiva is copied from liquido.
        Assert.Equal(5.0, CDbl(Leer("Prueba", "SELECT ImporCosteSiva FROM tmeans WHERE NumFra=900")))
    End Sub

    <Fact>
    Public Sub DineroDepositoMarcaLosAbonosDeReservaSinPrecio()
        Cliente("Prueba", "INSERT INTO tmeans (NumFra, PRECIO_SALIDA, TOTAL) VALUES (3101105, 0, 0)")
        Dim f = Abrir()

        Pulsar(Boton(f, "btnDindep"))

        ' The zero price and total are both replaced by −1.
        Assert.Equal(-1.0, CDbl(Leer("Prueba", "SELECT PRECIO_SALIDA FROM tmeans WHERE NumFra=3101105")))
        Assert.Equal(-1.0, CDbl(Leer("Prueba", "SELECT TOTAL FROM tmeans WHERE NumFra=3101105")))
    End Sub

    <Fact>
    Public Sub DineroDepositoNoTocaLasLineasFueraDelRango()
        Cliente("Prueba", "INSERT INTO tmeans (NumFra, PRECIO_SALIDA, TOTAL) VALUES (3101105, 0, 0)",
                "INSERT INTO tmeans (NumFra, PRECIO_SALIDA, TOTAL) VALUES (7, 12, 12)")
        Dim f = Abrir()

        Pulsar(Boton(f, "btnDindep"))

        ' Row 7 keeps its 12s, while the seeded row is still marked.
        Assert.Equal(12.0, CDbl(Leer("Prueba", "SELECT PRECIO_SALIDA FROM tmeans WHERE NumFra=7")))
        Assert.Equal(12.0, CDbl(Leer("Prueba", "SELECT TOTAL FROM tmeans WHERE NumFra=7")))
    End Sub

    <Fact>
    Public Sub SinClienteNoLimpiaNiCompacta()
        Dim f = Abrir()

        ' Without a client database, both actions stop at the same single message.
        Assert.Equal({"Debe seleccionar un cliente"}, Pulsar(Boton(f, "btnLimpiarTemporales")))
        Assert.Equal({"Debe seleccionar un cliente"}, Pulsar(Boton(f, "btnCompactar")))
    End Sub

    <Fact>
    Public Sub EnRallanoLosTemporalesSonPedifactYFacxseraYElCertificadoSeGuarda()
        Cliente("Rallano", "INSERT INTO pedifact (Id) VALUES (1)", "INSERT INTO facxsera (Id) VALUES (1)", "INSERT INTO temptfpi (Id) VALUES (1)",
                "INSERT INTO EmpresaF (claveCertificado, Nombrecertificado) VALUES ('clave', 'cert.pfx')")
        Dim f = Abrir()

        Pulsar(Boton(f, "btnLimpiarTemporales"))

        ' For this client the temporary tables are pedifact and facxsera. temptfpi keeps its row,
        ' and the EmpresaF row with a certificate survives. Unlike the Prueba client,
        ' cmdIntegridad is shown.
        Assert.Equal(0L, CLng(Leer("Rallano", "SELECT COUNT(*) FROM pedifact")) + CLng(Leer("Rallano", "SELECT COUNT(*) FROM facxsera")))
        Assert.Equal(1L, CLng(Leer("Rallano", "SELECT COUNT(*) FROM temptfpi")))
        Assert.Equal("cert.pfx", Leer("Rallano", "SELECT Nombrecertificado FROM EmpresaF"))
        Assert.True(Boton(f, "cmdIntegridad").Visible)
    End Sub

End Class
