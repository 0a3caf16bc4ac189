' Tests the update notice and the promotion checks on a fresh base, reading back the rows of
' USUAPP and the promotion tables that each call leaves behind. The checks take disco and proc,
' and the promotion tables key their rows on the two joined ('DISCOPROC').
Imports RenbeDex

Public Class RenbeDexTests
    ''' <summary>
    ''' Set when the test object is built, in the dd/MM/yyyy form that the check writes to
    ''' FECHAACTUALIZACION.
    ''' </summary>
    Private ReadOnly manana As String = Date.Now.AddDays(1).ToString("dd/MM/yyyy")

    <Fact>
    Public Sub ElAvisoDeActualizacionSaleTresVecesAlLlegarA90YLuegoReinicia()
        Dim c = NuevaBase()
        Dim comprobar As New ComprobarActualizacion(c, "DISCO", "PROC")

        ' On a fresh base the first call is not an update day, but it stores tomorrow's date.
        Assert.False(comprobar.EsDiaDeActualizacion())
        Assert.Equal(manana, Leer(c, "SELECT FECHAACTUALIZACION FROM USUAPP"))

        ' With version 89 and today's date, the next call goes 89 → 90 and moves the date to
        ' tomorrow, still answering False.
        Ejecutar(c, "UPDATE USUAPP SET VERSIONACTUAL = 89, FECHAACTUALIZACION = ?", Date.Now.ToString("dd/MM/yyyy"))
        Assert.False(comprobar.EsDiaDeActualizacion())
        Assert.Equal(90L, CLng(Leer(c, "SELECT VERSIONACTUAL FROM USUAPP")))
        Assert.Equal(manana, Leer(c, "SELECT FECHAACTUALIZACION FROM USUAPP"))

        ' At 90 the check answers True three times in a row. The fourth call answers False and
        ' resets VERSIONACTUAL to 1 and INTENTOSACTUALIZCION to 0.
        For i = 1 To 3
            Assert.True(comprobar.EsDiaDeActualizacion())
        Next
        Assert.False(comprobar.EsDiaDeActualizacion())
        Assert.Equal(1L, CLng(Leer(c, "SELECT VERSIONACTUAL FROM USUAPP")))
        Assert.Equal(0L, CLng(Leer(c, "SELECT INTENTOSACTUALIZCION FROM USUAPP")))
    End Sub

    <Fact>
    Public Sub LaPromocionSeCreaLos27YSeBorra()
        Dim c = NuevaBase()
        Dim promo As New ComprobarPromocion(c, "DISCO", "PROC", "FRANJA")

        Assert.False(promo.EsDiaPromocion(New Date(2026, 3, 15)))
        Assert.False(promo.HayPromocionActiva())
        ' The 27th creates the promotion, with PARAMETRO_NUM 20 in the row of DISCO and PROC
        ' joined.
        Assert.True(promo.EsDiaPromocion(New Date(2026, 3, 27)))
        Assert.Equal("20", Leer(c, "SELECT PARAMETRO_NUM FROM promo_pantallas_new WHERE DISCO_NUMERO = 'DISCOPROC'").ToString())
        ' La promoción empieza a las 10:00 del día en que se crea y dura 48 horas.
        Assert.Equal(Date.Now.Hour >= 10, promo.HayPromocionActiva())

        ' Deleting leaves promo_clientes_new empty, so no promotion is active afterwards.
        promo.BorrarPromocion()
        Assert.Equal(0L, CLng(Leer(c, "SELECT COUNT(*) FROM promo_clientes_new")))
        Assert.False(promo.HayPromocionActiva())
    End Sub

    <Fact>
    Public Sub LaVentanaDePromocionMuestraElDescuentoYApuntaQueSeVio()
        Dim c = NuevaBase()
        Ejecutar(c, "INSERT INTO Cod_Promocion (Entidad, FranjaHoraria, FechaIni, Id_Promo) VALUES ('DISCOPROC', '72', ?, '[Id_Promo7')", Date.Today.AddDays(-1))
        Ejecutar(c, "INSERT INTO Cod_Franjas (Entidad, FechaIni) VALUES ('DISCOPROC', '15')")
        Ejecutar(c, "INSERT INTO Cod_PromocionColaborador (Id_Promocion, Entidad, Imagen_Mostrada) VALUES (7, 'DISCOPROC', False)")
        Dim descuento As String = "", titulo As String = ""
        AlAbrir(Of frmPromocion)(Sub(f)
                                     descuento = f.lblDescuento.Text
                                     titulo = f.Label13.Text
                                 End Sub)

        Call New ComprobarPromocion(c, "DISCO", "PROC", "FRANJA").MostrarPromocion(Point.Empty, Size.Empty)

        ' The 15 comes from the Cod_Franjas row. The title joins the label text with the FRANJA
        ' argument, with two spaces before it.
        Assert.Equal("15 % ", descuento)
        Assert.Equal("DESCUENTO EN  FRANJA", titulo)
        Assert.True(CBool(Leer(c, "SELECT Imagen_Mostrada FROM Cod_PromocionColaborador WHERE Id_Promocion = 7")))
    End Sub

    ' La cuenta atrás de la ventana de promoción es lo que falta para su fin: el momento de control más sus horas.
    <Fact>
    Public Sub LaCuentaAtrasDeLaPromocionLlegaASuFin()
        Dim f As New frmPromocion()
        ' Yesterday at 10:00 plus 72 h is the day after tomorrow at 10:00. At 15:00 today that
        ' leaves 43 h, which is 154800 s.
        Dim fin As Date = Date.Today.AddDays(-1).AddHours(10).AddHours(72)
        f.UpdateCountdown(Date.Today.AddDays(-1).AddHours(10), 72, f.lblHoras, f.PromoPanel, f.tmr_Promo_1)
        Dim falta As Double = (fin - Date.Now).TotalSeconds
        Dim partes = f.lblHoras.Text.Split(":"c)
        ' The label's H:M:S is turned back into seconds. The band allows the few seconds that pass
        ' between the countdown and the reading of Date.Now.
        Assert.InRange(CDbl(CInt(partes(0)) * 3600 + CInt(partes(1)) * 60 + CInt(partes(2))), falta - 5, falta + 1)
    End Sub

    <Fact>
    Public Sub SalirMientrasSeAbreElAvisoDeActualizacionLoCierra()
        Dim c = NuevaBase()
        Dim pulsado As Boolean = False, atascado As Boolean = False
        ' Its ticks must run while MostrarActualizcion blocks, so that the open notice can be
        ' found and closed.
        Dim reloj As New Timer With {.Interval = 10}
        Dim inicio As Date = Date.Now
        AddHandler reloj.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of frmActualizacion)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   ' Clicks Salir once, as soon as the notice is taller than 50
                                   ' px.
                                   If Not pulsado AndAlso f.Height > 50 Then
                                       pulsado = True
                                       f.cmdSalir.PerformClick()
                                   ElseIf (Date.Now - inicio).TotalSeconds > 8 Then
                                       atascado = True
                                       f.DialogResult = DialogResult.Cancel
                                   End If
                               End Sub
        reloj.Start()
        Call New ComprobarActualizacion(c, "DISCO", "PROC").MostrarActualizcion(Point.Empty, Size.Empty)
        reloj.Stop()
        Assert.True(pulsado)
        Assert.False(atascado)
    End Sub
End Class
