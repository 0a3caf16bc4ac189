Imports System.Reflection
Imports System.Windows.Forms

' Los bonos (004) sobre una base nueva, abiertos desde su menú (Inicio Bonos: frm_Principal) como lo hace el programa.
Public Class BonosTests
    Inherits PruebaConBaseDatos

    Private fallo As Exception

    ' El menú de bonos, como lo abre Inicio; Servicios abre el espacio de bonos (frm_AltaBono). Su Load se para en la
    ' consulta oculta de migración (StringTable 5614) y su Shown en la lectura de la licencia (ObtenerTipoLic).
    Private Function Espacio() As Bonos.frm_AltaBono
        ' La ventana única de la prueba anterior se liberó sin cerrarse (el programa la olvida al cerrarla).
        GetType(Bonos.frm_AltaBono).GetField("_currentForm", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Dim menu As New Bonos.frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "")
        menu.Show()
        Dim shown = Record.Exception(Sub() Mostrar(Sub() Ctl(Of Button)(menu, "cmdServicios").PerformClick()))
        Assert.Contains("ObtenerTipoLic", shown.StackTrace)
        Assert.Contains("CargarDatosMigracion", fallo.StackTrace)
        Return Bonos.frm_AltaBono.Instance("")
    End Function

    ' Muestra lo que abre la acción y deja en fallo lo que detuvo su Load.
    Private Sub Mostrar(accion As Action)
        fallo = Nothing
        Dim manejador As Threading.ThreadExceptionEventHandler = Sub(o, a) fallo = a.Exception
        AddHandler Application.ThreadException, manejador
        Try
            accion()
            Application.DoEvents()
        Finally
            RemoveHandler Application.ThreadException, manejador
        End Try
    End Sub

    ' La venta de un bono tal como la abre el espacio (servicio, cliente): su Load se para en New Caja.Venta (la
    ' consulta oculta del sorteo semanal, 007). Detrás, con la venta sin constructor, aceptar el pago llega a la venta
    ' (EfectuarVenta), que se para en el contador de bonos de la caja (ObtenerNumBono, tabla oculta).
    Private Function Vender() As Bonos.frm_VenderBono
        Espacio()
        Dim f As New Bonos.frm_VenderBono("ALTA BONOS", 5, 7, "Ana")
        Mostrar(AddressOf f.Show)
        Assert.Contains("Caja.Venta..ctor", fallo.StackTrace)
        GetType(Bonos.frm_VenderBono).GetField("_sale", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Caja.Venta)))
        Return f
    End Function

    ' J1 Vender un bono.
    <Fact>
    Public Sub VenderUnBonoSeParaEnElContadorDeBonosDeLaCaja()
        Dim f = Vender()
        Assert.Equal("Ana", Ctl(Of TextBox)(f, "txtCliente").Text)
        Dim venta = Record.Exception(Sub() Ctl(Of Button)(f, "cmdAceptarDeuda").PerformClick())
        Assert.Contains("ObtenerNumBono", venta.StackTrace)
        Assert.Contains("EfectuarVenta", venta.StackTrace)
    End Sub

    ' J2 Devolver un bono y J3 anularlo: las dos ventanas crean su venta de la caja al construirse, y ahí se paran.
    <Fact>
    Public Sub DevolverYAnularUnBonoSeParanEnLaVentaDeLaCaja()
        Espacio()
        Dim devolucion = Record.Exception(Function() New Bonos.frm_DevolucionBono("ALTA BONOS", 9))
        Assert.Contains("Caja.Venta..ctor", devolucion.StackTrace)
        Assert.Contains("frm_DevolucionBono..ctor", devolucion.StackTrace)
        Dim anulacion = Record.Exception(Function() New Bonos.frm_EliminacionBono("ALTA BONOS", 9))
        Assert.Contains("Caja.Venta..ctor", anulacion.StackTrace)
        Assert.Contains("frm_EliminacionBono..ctor", anulacion.StackTrace)
    End Sub

    ' J4 La lista de bonos: Activos muestra los de hoy (la fecha en el formato de los ajustes, vacío aquí) e Histórico
    ' todos, el último primero.
    <Fact>
    Public Sub LaListaDeBonosMuestraLosDeHoyYElHistorico()
        Ejecutar("INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (8, 'B8', 'Activo', 'Efectivo', '01/01/2020')",
                 "INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (9, 'B9', 'Activo', 'Tarjeta', '" & Format(Date.Now, "") & "')")
        Dim f = Espacio()
        Dim rejilla = Ctl(Of DataGridView)(f, "gridBonos")
        Ctl(Of Button)(f, "cmdBonosActivos").PerformClick()
        Assert.Equal({9}, rejilla.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("codigo").Value)))
        Ctl(Of Button)(f, "cmdHistorico").PerformClick()
        Assert.Equal({9, 8}, rejilla.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("codigo").Value)))
    End Sub

    ' J4 Las demás pantallas: la venta abre la tarjeta regalo (la de 010) y el vale descuento, y su informe el visor
    ' tras el aviso de espera; el menú del TPV se para en el tamaño de letra oculto de su diseñador.
    <Fact>
    Public Sub LaVentaAbreTarjetaRegaloValeDescuentoEInforme()
        Dim f = Vender()
        Dim abiertas As New List(Of String)
        Dim cerrar As Action(Of Form) = Sub(d)
                                            abiertas.Add(d.GetType.FullName)
                                            d.DialogResult = DialogResult.Cancel
                                        End Sub
        Usar(Sub() Ctl(Of Button)(f, "cmdPagoTarjetaRegalo").PerformClick(), cerrar)
        Usar(Sub() Ctl(Of Button)(f, "cmdPagoValeDescuento").PerformClick(), cerrar)
        Assert.Equal({"ClientesConDeuda.frmSelTarjetaRegalo", "Bonos.frmSelValeDescuento"}, abiertas)

        Mostrar(Sub() GetType(Bonos.frm_VenderBono).GetMethod("ShowReport", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {"sqlListadoFactura.xml"}))
        Assert.Null(fallo)
        Assert.True(Application.OpenForms.OfType(Of Bonos.frmGrafico).Single().Visible)

        Dim tpv = Record.Exception(Function() New Bonos.frm_PrincipalTPV(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), ""))
        Assert.Contains("Font", tpv.StackTrace)
    End Sub
End Class
