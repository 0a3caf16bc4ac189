Imports System.Windows.Forms
Imports Caja

' El cobro de la caja (frmCobrar_Estetica) sobre una base nueva, con lo que la caja deja en AppGlobals al abrirse.
Public Class CobroTests
    Inherits PruebaConBaseDatos

    Private Sub Preparar()
        App.AppGlobals.Connection = cn
        App.AppGlobals.Database = New Utilidades.ConexionBD(cn)
        App.AppGlobals.FormResizer = New Utilidades.Redimensionar(cn, "D1", "P1")
        App.AppGlobals.BusinessName = "D1"
        App.AppGlobals.BusinessCode = "P1"
        App.AppGlobals.DocumentPrefix = ""
        App.AppGlobals.CurrentSale = New Venta(App.AppGlobals.Database)
        App.AppGlobals.CreditedSaleNumber = 0
    End Sub

    ' La pantalla de cobro mostrada. Su Load se para al preseleccionar el efectivo: AppGlobals.GetFieldByKey lee su
    ' nombre con una consulta oculta (el aviso de la consulta se cierra); el cobro de una venta está en CajaTests (J2).
    Private Function Cobro(total As Double) As frmCobrar_Estetica
        Preparar()
        Dim f As New frmCobrar_Estetica(New Drawing.Point(0, 0), New Drawing.Size(900, 600), total, Nothing, False, Date.Today, Nothing)
        Dim fallo As Exception = Nothing
        Dim paradas = CajaTests.ConAvisos(Of frmCobrar_Estetica)(Sub() fallo = Record.Exception(Sub() f.Show()), Nothing)
        If fallo IsNot Nothing Then paradas.Add(fallo.TargetSite.Name)
        Assert.Contains("GetFieldByKey", paradas)
        Return f
    End Function

    ' Pago mixto: lo entregado es la suma de tarjeta y efectivo; una entrega corta no da cambio.
    <Fact>
    Public Sub PagoMixtoSumaTarjetaYEfectivo()
        Dim f = Cobro(30)
        f.SeleccionFPago(3, "Mixto")
        Assert.True(Ctl(Of Panel)(f, "frPagoMixto").Visible)
        Ctl(Of TextBox)(f, "txtMixtoTarjeta").Text = "20"
        Ctl(Of TextBox)(f, "txtMixtoEfectivo").Text = "5"
        Assert.Equal(0.0, CDbl(Ctl(Of TextBox)(f, "txtCambio").Text))
        Ctl(Of TextBox)(f, "txtMixtoEfectivo").Text = "15"
        Assert.Equal(5.0, CDbl(Ctl(Of TextBox)(f, "txtCambio").Text))
    End Sub

    ' Pago mixto con el reparto encendido (los dos avisos de cambio activos): cada importe que se cambia reparte el
    ' resto en el otro, también después del primero.
    <Fact>
    Public Sub PagoMixtoRepartePorSegundaVez()
        Dim f = Cobro(30)
        f.SeleccionFPago(3, "Mixto")
        For Each campo In {"_cardAmountHandlerOn", "_cashAmountHandlerOn"}
            GetType(frmCobrar_Estetica).GetField(campo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, True)
        Next
        Ctl(Of TextBox)(f, "txtMixtoTarjeta").Text = "20"
        Assert.Equal(10.0, CDbl(Ctl(Of TextBox)(f, "txtMixtoEfectivo").Text))
        Ctl(Of TextBox)(f, "txtMixtoEfectivo").Text = "15"
        Assert.Equal(15.0, CDbl(Ctl(Of TextBox)(f, "txtMixtoTarjeta").Text))
    End Sub

    ' J10 Pagar con un vale descuento: un vale vigente sin usar rebaja el total en su importe.
    <Fact>
    Public Sub UnValeVigenteRebajaElTotal()
        Ejecutar("INSERT INTO Vales (numvale, importe, caducidad, conPago, noCobrar) VALUES (5, 10, '2099-12-31', 0, 0)")
        Dim f = Cobro(30)
        Ctl(Of Button)(f, "cmdapliVale").PerformClick()
        Ctl(Of TextBox)(f, "txtnumVale").Text = "5"
        Ctl(Of Button)(f, "cmdAplicaVale").PerformClick()

        Assert.Equal(20.0, CDbl(Ctl(Of TextBox)(f, "txtTotal").Text))
        Assert.False(Ctl(Of Panel)(f, "frPideVale").Visible)
    End Sub

    ' J10 Un vale sin caducidad (caducidad nula) vale siempre: rebaja el total como uno vigente.
    <Fact>
    Public Sub UnValeSinCaducidadRebajaElTotal()
        Ejecutar("INSERT INTO Vales (numvale, importe, conPago, noCobrar) VALUES (6, 10, 0, 0)")
        Dim f = Cobro(30)
        Ctl(Of Button)(f, "cmdapliVale").PerformClick()
        Ctl(Of TextBox)(f, "txtnumVale").Text = "6"
        Ctl(Of Button)(f, "cmdAplicaVale").PerformClick()

        Assert.Equal(20.0, CDbl(Ctl(Of TextBox)(f, "txtTotal").Text))
    End Sub

    ' Efectivo con una entrega menor que el total: el botón de terminar la venta no aparece.
    <Fact>
    Public Sub UnaEntregaCortaEnEfectivoNoMuestraTerminar()
        Dim f = Cobro(30)
        Ctl(Of TextBox)(f, "txtEntrega").Text = "10"
        f.SeleccionFPago(1, "Efectivo")
        Assert.False(Ctl(Of Button)(f, "cmdTerminarVenta").Visible)
    End Sub

    ' J11 Enviar el ticket por correo: se escribe el ticket en la carpeta de tickets y se entrega al servicio de
    ' correo con la dirección del cliente.
    <Fact>
    Public Sub EnviarElTicketPorCorreo()
        Dim f = Cobro(30)
        App.AppGlobals.SecondaryConnection = New OleDb.OleDbConnection(cn.ConnectionString)
        App.AppGlobals.VeriFactuActive = True
        Dim carpeta = IO.Path.Combine(Application.StartupPath, "Tickets")
        Try
            f.EnviarEmail(7, "ana@correo.es")

            Dim enviado = ServicioCorreos.EnviarCorreo.Enviados.Last()
            Assert.Equal("ana@correo.es", enviado(0))
            Assert.True(IO.File.Exists(IO.Path.Combine(carpeta, "Ticket_7.PDF")))
        Finally
            App.AppGlobals.VeriFactuActive = False
            If IO.Directory.Exists(carpeta) Then IO.Directory.Delete(carpeta, True)
        End Try
    End Sub

    ' Buscar el correo de un cliente (frmBuscarEmail): lo escrito en el nombre lo encuentra en la rejilla; al elegirlo,
    ' sus datos llenan las cajas, y Aceptar cierra el diálogo (fuera del alta, con Cancel) y deja su dirección.
    <Fact>
    Public Sub BuscarElCorreoDeUnClientePorSuNombre()
        Preparar()
        Ejecutar("INSERT INTO categoria_cliente VALUES (1, 'General')", "INSERT INTO jefe_extras VALUES ('n', 'caja@correo.es')",
                 "INSERT INTO cliente (cod_cliente, correo, nombre_cliente, telefono_movil, cod_categoria_cliente) VALUES (7, 'ana@correo.es', 'Ana Pérez', '600111222', 1)")
        Dim f As New frmBuscarEmail(New Drawing.Point(0, 0), New Drawing.Size(900, 600), Nothing)
        Dim resultado As DialogResult
        Usar(Sub() resultado = f.ShowDialog(),
             Sub(d)
                 Ctl(Of TextBox)(d, "txtNombre").Text = "Ana"
                 Dim rejilla = Ctl(Of DataGridView)(d, "grid_Clientes")
                 Assert.Equal(1, rejilla.Rows.Count)
                 GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rejilla, {New DataGridViewCellEventArgs(0, 0)})
                 Ctl(Of Button)(d, "btnAceptar").PerformClick()
             End Sub)

        Assert.Equal(DialogResult.Cancel, resultado)
        Assert.Equal("ana@correo.es", f.Destinatario)
        Assert.Equal("Ana Pérez", f.NomCliente)
        Assert.Equal("caja@correo.es", f.RemitenteCorreo)
    End Sub

    ' J13 Texto final de las tarjetas regalo: se guarda una sola nota por tipo, con sus apóstrofos.
    <Fact>
    Public Sub ElTextoFinalDeLasTarjetasRegaloSeGuarda()
        Preparar()
        For Each texto In {"Válida un año", "Válida hasta fin d'año"}
            Dim o As New frmObsFinalesVales_TarjetasRegalo(False, New Drawing.Point(0, 0), New Drawing.Size(400, 300))
            o.Show()
            Ctl(Of TextBox)(o, "txtObsFinales").Text = texto
            Ctl(Of Button)(o, "cmdAceptar").PerformClick()
        Next

        Assert.Equal(1, CInt(Leer("SELECT COUNT(*) FROM obs_finales_vales")))
        Assert.Equal("Válida hasta fin d'año", Leer("SELECT OB_OBSERVACIONES_FINALES FROM obs_finales_vales"))
    End Sub

End Class
