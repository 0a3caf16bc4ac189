Imports System.Reflection
Imports System.Windows.Forms
Imports ControlGastos

' frmPrincipal names its database files, connection string, tables, SQL and grid columns only through
' Cadenas.Obtener, whose values are not in this repository: it finds no database, and its Load skips
' CargarGrid. These tests hold the form as the program opens it (Inicio: New frmPrincipal()), answering
' the message that reports the failed opening, with a ThreadException handler as Application.Run has.
Public Class ControlGastosTests
    Inherits PruebaConBaseDatos

    Private errorCarga As Exception

    Private Function Abrir() As frmPrincipal
        Dim f As frmPrincipal = Nothing
        Usar(Sub() f = New frmPrincipal(), Sub(aviso) aviso.Close())
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) errorCarga = e.Exception
        AddHandler Application.ThreadException, h
        Try
            f.Show()
            Application.DoEvents()
        Finally
            RemoveHandler Application.ThreadException, h
        End Try
        Return f
    End Function

    Private Shared Sub Teclear(caja As TextBox, tecla As Char, Optional esperada As Char = Nothing)
        Dim e As New KeyPressEventArgs(tecla)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(caja, {e})
        Assert.Equal(esperada, e.KeyChar)
    End Sub

    <Fact>
    Public Sub AbrirSinNombresDeBaseNoConectaYLaCargaDeLaRejillaSeDetiene()
        Dim f = Abrir()

        Assert.True(f.Visible)
        Assert.Equal(ConnectionState.Closed, f.con.State)
        Assert.Null(errorCarga)
        Assert.Equal(0, Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
    End Sub

    <Fact>
    Public Sub NuevoGastoMuestraLaCajaDelConceptoVaciaYOcultaLaDelImporte()
        Dim f = Abrir()
        Ctl(Of Panel)(f, "Panel2").Visible = True
        Ctl(Of TextBox)(f, "txtConcepto").Text = "Luz"

        Ctl(Of Button)(f, "cmdNuevoGasto").PerformClick()

        Assert.True(Ctl(Of Panel)(f, "Panel3").Visible)
        Assert.False(Ctl(Of Panel)(f, "Panel2").Visible)
        Assert.Equal("", Ctl(Of TextBox)(f, "txtConcepto").Text)
    End Sub

    <Fact>
    Public Sub ElImporteSoloAdmiteCifrasYUnaComaYSinImporteIntroNoGraba()
        Dim f = Abrir()
        Dim caja = Ctl(Of TextBox)(f, "txtImporte")
        Ctl(Of Panel)(f, "Panel2").Visible = True

        Teclear(caja, "a"c, ChrW(0))
        Teclear(caja, "7"c, "7"c)
        Teclear(caja, ChrW(13), ChrW(13))

        ' With no amount Guardar does nothing: no save is tried and the amount box stays open.
        Assert.True(Ctl(Of Panel)(f, "Panel2").Visible)
    End Sub

    <Fact>
    Public Sub SalirCierraElFormulario()
        Dim f = Abrir()

        Ctl(Of Button)(f, "cmdSalir").PerformClick()

        Assert.True(f.IsDisposed)
    End Sub
End Class
