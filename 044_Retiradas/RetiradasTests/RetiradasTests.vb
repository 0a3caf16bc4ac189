' Drives the withdrawals form through its own controls against a test database. Each test opens
' the form the way the program does, acts on named controls, then checks the stored rows and
' whether the form is still visible.
Imports System.Windows.Forms
Imports Retiradas

Public Class RetiradasTests
    Inherits PruebaConBaseDatos

    ' La pantalla como la abre 015 (y el inicio): conexión, disco, proc, redimensionar, idioma.
    Private Function Abrir() As frm_Retiradas
        Dim f = frm_Retiradas.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Return f
    End Function

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth-first, with each child followed by all of its
        ' descendants, so ObjetoPanel buttons nested inside the touch panel are found.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    <Fact>
    Public Sub Abrir_MuestraUnRecuadroPorEmpleado()
        Ejecutar("INSERT INTO Empleados (IdEmpleado, Nombre) VALUES (3, 'Marta')",
                 "INSERT INTO Empleados (IdEmpleado, Nombre) VALUES (4, 'Luis')")
        Dim f = Abrir()
        Dim recuadros = Todos(Ctl(Of PanelTactil.PanelTactil)(f, "panelEmpleados")).OfType(Of PanelTactil.ObjetoPanel)()
        ' The names must appear in the same order as the rows were inserted.
        Assert.Equal({"Marta", "Luis"}, recuadros.Select(Function(o) o.TextoBoton).ToArray())
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
    End Sub

    <Fact>
    Public Sub Aceptar_GuardaLaRetiradaDeHoyYCierra()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtImporte").Text = "25,5"
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()

        ' The expected value is parsed with CDbl, the same way the form's text would be read, so
        ' both sides use one culture.
        Assert.Equal(CDbl("25,5"), CDbl(Leer("SELECT importe FROM retiradas")))
        Assert.Equal(Date.Today, CDate(Leer("SELECT fecha FROM retiradas")))
        Assert.False(f.Visible)
        Dim nueva = Abrir()
        ' After an accept, Instance must hand out a new form rather than the hidden one.
        Assert.NotSame(f, nueva)
        Ctl(Of Button)(nueva, "cmd_Salir").PerformClick()
    End Sub

    <Fact>
    Public Sub Aceptar_SinImporteNoGuardaNada()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtImporte").Text = "abc"
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()

        ' Typing text that is not a number must leave the table empty and keep the form open.
        Assert.Equal(0L, Leer("SELECT COUNT(*) FROM retiradas"))
        Assert.True(f.Visible)
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
    End Sub

End Class
