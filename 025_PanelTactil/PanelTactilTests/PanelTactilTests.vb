' Tests the touch panel control from outside. Each test builds a PanelTactil or an ObjetoPanel
' tile and drives it through MostrarLista, arrow clicks or a label click. It then finds inner
' controls by name to check page contents, arrow state and raised events. The helpers take the
' first match of a deep Controls.Find, so every test depends on names such as Panel_2, cmd_Der and
' lbl_SelColor.
Imports System.Windows.Forms
Imports PanelTactil

Public Class PanelTactilTests

    Private Shared Function Panel(numero As Integer, control As PanelTactil.PanelTactil) As TableLayoutPanel
        ' Indexing (0) on the empty array Find returns when no control has that name throws
        ' IndexOutOfRangeException.
        Return CType(control.Controls.Find("Panel_" & numero, True)(0), TableLayoutPanel)
    End Function

    Private Shared Function Flecha(nombre As String, control As PanelTactil.PanelTactil) As Button
        Return CType(control.Controls.Find(nombre, True)(0), Button)
    End Function

    Private Shared Function Teselas(cantidad As Integer) As List(Of Object)
        Dim lista As New List(Of Object)
        For i = 1 To cantidad
            lista.Add(New ObjetoPanel() With {.Valor = i, .TextoBoton = i.ToString()})
        Next
        Return lista
    End Function

    <Fact>
    Public Sub MostrarLista_PaginaLasTeselasEnLosTresPaneles()
        Dim control As New PanelTactil.PanelTactil() With {.NumFilasPanelInterno = 2, .NumColumnasPanelInterno = 2}
        Dim formulario As New Form()
        formulario.Controls.Add(control)
        ' The form is shown because a child control's Visible reads False while its parent is
        ' hidden, which would defeat the arrow checks.
        formulario.Show()
        control.MostrarLista(Teselas(10))
        ' With a 2 by 2 grid a page takes four tiles, so 10 tiles are expected as 4 in Panel_2, 4
        ' in Panel_3 and the remaining 2 in Panel_1.
        Assert.Equal(4, Panel(2, control).Controls.Count)
        Assert.Equal(4, Panel(3, control).Controls.Count)
        Assert.Equal(2, Panel(1, control).Controls.Count)
        Assert.True(Flecha("cmd_Der", control).Visible)
        Assert.NotNull(Flecha("cmd_Der", control).Image)

        ' Called again with 3 tiles, the control is expected to hold just those 3 in Panel_2 and
        ' to hide the left arrow.
        control.MostrarLista(Teselas(3))
        Assert.Equal(3, Panel(2, control).Controls.Count)
        Assert.False(Flecha("cmd_Izq", control).Visible)
        formulario.Close()
    End Sub

    <Fact>
    Public Sub DosPaginas_AvanzarDosVecesVuelveALaPrimeraPaginaCompleta()
        Dim control As New PanelTactil.PanelTactil() With {.MovimientoActivado = False}
        Dim formulario As New Form()
        formulario.Controls.Add(control)
        formulario.Show()
        control.MostrarLista(Teselas(6))
        Flecha("cmd_Der", control).PerformClick()
        Flecha("cmd_Der", control).PerformClick()
        Assert.True(Panel(2, control).Visible)
        ' Six tiles make pages of 4 and 2, so after two forward clicks the four-tile first page is
        ' expected back in Panel_2.
        Assert.Equal(4, Panel(2, control).Controls.Count)
        formulario.Close()
    End Sub

    <Fact>
    Public Sub ClicEnLaTesela_LaDevuelveConSuValor()
        Dim tesela As New ObjetoPanel() With {.Valor = "A1"}
        Dim pulsada As ObjetoPanel = Nothing
        AddHandler tesela.ClickBoton, Sub(sender, objeto) pulsada = objeto
        CType(tesela.Controls.Find("cmdBoton", True)(0), Button).PerformClick()
        Assert.Equal("A1", pulsada.Valor)
    End Sub

    <Fact>
    Public Sub ClicEnColor_CambiaElModoYAvisa()
        Dim control As New PanelTactil.PanelTactil()
        Dim avisos As Integer = 0
        AddHandler control.ColorActivadoChanged, Sub(s, e) avisos += 1
        Dim etiqueta = control.Controls.Find("lbl_SelColor", True)(0)
        ' Label has no PerformClick and OnClick is protected, so reflection is used to raise its
        ' Click.
        Dim clic = etiqueta.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        clic.Invoke(etiqueta, {EventArgs.Empty})
        ' Each click is expected to flip ColorActivado, first to False and then to True, and to
        ' raise ColorActivadoChanged once, hence two notices.
        Assert.False(control.ColorActivado)
        clic.Invoke(etiqueta, {EventArgs.Empty})
        Assert.True(control.ColorActivado)
        Assert.Equal(2, avisos)
    End Sub

End Class
