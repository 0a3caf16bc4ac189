' Runs Form1 against real Backups and BackupsAdv folders under the start-up path, acting as the
' user would. The constructor writes three copies to Backups: the current one, a dated one and one
' marked "[adv]". Each test opens the form, picks a grid row by raising its CellClick through
' reflection, then presses buttons. It then checks file contents and whether BackupsAdv exists.
' Dispose deletes both folders, and xUnit calls it after every test, so each test starts from
' these same three files.
Imports System.IO
Imports System.Windows.Forms
Imports RecuperarBaseDatos

Public Class RecuperarBaseDatosTests
    Implements IDisposable

    ' Form1 works on Backups\ and BackupsAdv\ beside the running program.
    Private ReadOnly backups As String = Path.Combine(Application.StartupPath, "Backups")
    Private ReadOnly backupsAdv As String = Path.Combine(Application.StartupPath, "BackupsAdv")

    Public Sub New()
        ' Clears folders left by an earlier run, so the grid shows only the three files written
        ' below.
        Dispose()
        Directory.CreateDirectory(backups)
        File.WriteAllText(Path.Combine(backups, "BASEDATOS.zip"), "actual")
        File.WriteAllText(Path.Combine(backups, "BASEDATOS[01-12-2026].zip"), "copia del día 1")
        ' This copy is seeded only so the listing test can check that it is left out of the grid.
        File.WriteAllText(Path.Combine(backups, "BASEDATOS[adv].zip"), "aviso")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' BackupsAdv is created only by a restore, so deleting it here keeps the later
        ' "Directory.Exists(backupsAdv)" assertions false.
        If Directory.Exists(backups) Then Directory.Delete(backups, True)
        If Directory.Exists(backupsAdv) Then Directory.Delete(backupsAdv, True)
    End Sub

    Private Shared Function Control(Of T As Control)(f As Form, nombre As String) As T
        ' Find with True also searches nested containers such as Panel1. Indexing (0) throws when
        ' no control has that name, and CType throws when the control has another type.
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    Private Shared Function Abrir() As Form1
        Dim f As New Form1()
        ' Show creates the form and its controls. The tests read the grid straight after Abrir, so
        ' the rows must already be loaded by the time Show returns.
        f.Show()
        Return f
    End Function

    ' Clicks a row of the grid as the user does (raises its CellClick event).
    Private Shared Sub ElegirFila(f As Form1, nombre As String)
        Dim grid = Control(Of DataGridView)(f, "grid")
        ' First throws when no row's Nombre cell equals the given file name.
        Dim fila = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Nombre").Value) = nombre).Index
        ' OnCellClick is protected, so it is called through reflection with column 0 and the row
        ' found above.
        grid.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(0, fila)})
    End Sub

    ' Clicks Aceptar, closing the message boxes it opens as the user would.
    Private Shared Sub AceptarCerrandoAvisos(f As Form1)
        ' PerformClick does not return while a modal window is open. That window's message loop
        ' keeps the timer ticking, so each 100 ms tick closes every open form except f.
        Dim cerrarAviso As New Timer() With {.Interval = 100}
        AddHandler cerrarAviso.Tick, Sub()
                                         ' ToList takes a snapshot, because closing a form removes
                                         ' it from Application.OpenForms during the loop.
                                         For Each abierto As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             If abierto IsNot f Then abierto.Close()
                                         Next
                                     End Sub
        cerrarAviso.Start()
        Control(Of Button)(f, "cmdAceptar").PerformClick()
        ' Stopped once the click returns, so later steps of the test keep their forms open.
        cerrarAviso.Stop()
    End Sub

    <Fact>
    Public Sub Cargar_ListaLasCopiasSinLasDeAviso()
        Dim f = Abrir()
        Dim nombres = Control(Of DataGridView)(f, "grid").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Nombre").Value)).OrderBy(Function(n) n).ToList()
        Assert.Equal({"BASEDATOS.zip", "BASEDATOS[01-12-2026].zip"}, nombres)
        f.Close()
    End Sub

    <Fact>
    Public Sub ElegirYAceptar_PoneLaCopiaComoActualYGuardaLaAnterior()
        Dim f = Abrir()
        ElegirFila(f, "BASEDATOS[01-12-2026].zip")
        ' Choosing a row shows Panel1, which holds the Aceptar and Cancelar buttons.
        Assert.True(Control(Of Panel)(f, "Panel1").Visible)
        AceptarCerrandoAvisos(f)
        Assert.Equal("copia del día 1", File.ReadAllText(Path.Combine(backups, "BASEDATOS.zip")))
        Assert.Equal("actual", File.ReadAllText(Path.Combine(backupsAdv, "BASEDATOS[Antes de restaurar].zip")))
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub CancelarYSalir_NoTocanLasCopias()
        Dim f = Abrir()
        ElegirFila(f, "BASEDATOS[01-12-2026].zip")
        Control(Of Button)(f, "cmdCancelar").PerformClick()
        Assert.False(Control(Of Panel)(f, "Panel1").Visible)
        Control(Of Button)(f, "cmdSalir").PerformClick()
        Assert.False(f.Visible)
        Assert.Equal("actual", File.ReadAllText(Path.Combine(backups, "BASEDATOS.zip")))
        Assert.False(Directory.Exists(backupsAdv))
    End Sub

    <Fact>
    Public Sub AceptarUnaCopiaSinCorchete_AvisaYNoTocaLasCopias()
        Dim f = Abrir()
        ElegirFila(f, "BASEDATOS.zip")
        AceptarCerrandoAvisos(f)
        Assert.Equal("actual", File.ReadAllText(Path.Combine(backups, "BASEDATOS.zip")))
        Assert.False(Directory.Exists(backupsAdv))
        f.Close()
    End Sub

End Class
