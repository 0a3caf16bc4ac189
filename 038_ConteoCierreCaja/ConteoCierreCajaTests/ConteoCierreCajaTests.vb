' Tests for the cash-count screen run against a test database supplied by the base class. Each
' test seeds rows with Ejecutar, opens the form through Abrir, and reads results back from the
' controls or with Leer. Abrir clears the single-instance field, so tests can run in any order.
' Sales rows are dated two days back and carry emitter '3', the value Abrir maps to the D1P1 till.
' Where the close needs dialogs, a WinForms timer answers each modal form as it appears.
Imports System.IO
Imports System.Windows.Forms
Imports ConteoCierreCaja

Public Class ConteoCierreCajaTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' Access date literal such as #yyyy-MM-dd#. It is computed once per run, so every insert in
    ''' the class uses the same day.
    ''' </summary>
    Private Shared ReadOnly Hace2Dias As String = "#" & Date.Today.AddDays(-2).ToString("yyyy-MM-dd") & "#"

    ' La pantalla como la abre 007 (frmOpcionesCaja) y el inicio: la caja D1P1 es el terminal 3.
    Private Function Abrir() As frmPrincipal
        ' The Personal row links till D1P1 to '3'. Only sales rows with verifactu_Emisor '3' are
        ' expected to count.
        Ejecutar("INSERT INTO Personal (codigo, Nombre) VALUES ('D1P1', '3')")
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Datos"))
        ' Cada prueba empieza sin la pantalla única que dejó abierta la anterior.
        GetType(frmPrincipal).GetField("_instancia", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Dim f = frmPrincipal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "ES")
        f.Show()
        ' DoEvents lets the Load and Shown work finish before the test reads any control.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Texto(f As Form, nombre As String) As String
        Return Ctl(Of Control)(f, nombre).Text
    End Function

    <Fact>
    Public Sub Abrir_MuestraLaPlantillaLaCajaInicialYLasVentasDeLaCaja()
        Ejecutar("INSERT INTO monedasentrada (valor) VALUES (0.5)", "INSERT INTO monedasentrada (valor) VALUES (20)",
                 "INSERT INTO cajadiaria (fecha, apertura, verifactu_Emisor) VALUES (Date(), 50, '3')",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (100, 'TARJETA', '3', " & Hace2Dias & ")",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (30, 'EFECTIVO', '3', " & Hace2Dias & ")",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (999, 'TARJETA', '3', #" & Date.Today.AddDays(-10).ToString("yyyy-MM-dd") & "#)",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (888, 'TARJETA', '4', " & Hace2Dias & ")",
                 "INSERT INTO facturacion (totalfactura, formadepago, verifactu_Emisor, fecha) VALUES (20, 'TARJETA', '3', " & Hace2Dias & ")",
                 "INSERT INTO VALE_VF (importetotal, formadepago, verifactu_Emisor, fecha) VALUES (5, 'TARJETA', '3', " & Hace2Dias & ")",
                 "INSERT INTO TICKET_VF (TOTALTICKET, formadepago, verifactu_Emisor, fecha) VALUES (10, 'TARJETA', '3', " & Hace2Dias & ")")

        Dim f = Abrir()

        Assert.Equal({"0.5", "20"}, {Texto(f, "LTipo_Aux0"), Texto(f, "LTipo_Aux1")})
        Assert.Empty(f.Controls.Find("TTipo_Aux2", True))
        Assert.Equal("50", Texto(f, "ct_inicial"))
        ' Card total: FACTURA_VF 100, facturacion 20 and TICKET_VF 10, less the 5 voucher. The 999
        ' row is ten days old and the 888 row has emitter '4', so neither is counted.
        Assert.Equal("125.00", Texto(f, "ct_tarjeta"))   ' 100 + 20 - 5 + 10
        ' Sales total: both FACTURA_VF rows, 100 card and 30 cash, less the 5 voucher. The
        ' facturacion and ticket rows are left out, which also gives 125.
        Assert.Equal("125.00", Texto(f, "txtFactTotal")) ' 100 + 30 - 5
        ' While the form is open, Instance returns it regardless of its arguments, even a Nothing
        ' resizer. After cmd_Salir the next call builds a new one.
        Assert.Same(f, frmPrincipal.Instance(cn, "D1", "P1", Nothing, "ES"))
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Assert.NotSame(f, frmPrincipal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "ES"))

        ' Como lo abre el inicio (Partes.vb): New con el idioma por defecto, que pasa por la traducción.
        Dim g As New frmPrincipal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "castellano")
        g.Show()
        Assert.Equal("125.00", Texto(g, "ct_tarjeta"))
    End Sub

    <Fact>
    Public Sub Contar_SumaPiezasPorValorYAñadeLoCobradoConTarjeta()
        Ejecutar("INSERT INTO monedasentrada (valor) VALUES (0.5)", "INSERT INTO monedasentrada (valor) VALUES (20)",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (120, 'TARJETA', '3', " & Hace2Dias & ")")
        Dim f = Abrir()

        Ctl(Of TextBox)(f, "TTipo_Aux0").Text = "3"
        Ctl(Of TextBox)(f, "TTipo_Aux1").Text = "2"

        ' The boxes pair with the template values 0.5 and 20: 3 × 0.5 + 2 × 20 = 41.50.
        Assert.Equal("41.50", Texto(f, "txt_total"))
        Assert.Equal("41.50", Texto(f, "ct_recuento"))
        ' The counted cash plus the 120 card sale: 41.50 + 120 = 161.50.
        Assert.Equal("161.50", Texto(f, "txtInicialEfectivo"))
    End Sub

    <Fact>
    Public Sub Plantilla_GuardaLosValoresYVuelveAlConteoConEllos()
        Dim f = Abrir()
        ' With monedasentrada empty the screen falls back to a 15-box template. Indexes 0 to 19
        ' are probed to show that exactly 15 exist.
        Assert.Equal(15, Enumerable.Range(0, 20).Count(Function(i) f.Controls.Find("TTipo_Aux" & i, True).Length > 0))

        ' Button2 opens the template editor and Button4 saves it. The save writes 1 and 5 to
        ' monedasentrada (sum 6) and returns to the count with two boxes.
        Ctl(Of Button)(f, "Button2").PerformClick()
        Ctl(Of TextBox)(f, "txtNumMonedas").Text = "2"
        Ctl(Of TextBox)(f, "val_Aux0").Text = "1"
        Ctl(Of TextBox)(f, "val_Aux1").Text = "5"
        Ctl(Of Button)(f, "Button4").PerformClick()

        Assert.Equal(6.0, CDbl(Leer("SELECT SUM(valor) FROM monedasentrada")))
        Assert.Equal({"1", "5"}, {Texto(f, "LTipo_Aux0"), Texto(f, "LTipo_Aux1")})
        Assert.Empty(f.Controls.Find("TTipo_Aux2", True))
        Assert.True(Ctl(Of Panel)(f, "Panel1").Visible)
        Assert.False(Ctl(Of Panel)(f, "Panel2").Visible)

        ' Button1 empties monedasentrada, and the count goes back to the default 15 boxes.
        Ctl(Of Button)(f, "Button1").PerformClick()
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM monedasentrada")))
        Assert.Equal(15, Enumerable.Range(0, 20).Count(Function(i) f.Controls.Find("TTipo_Aux" & i, True).Length > 0))
    End Sub

    <Fact>
    Public Sub Plantilla_ConUnValorSinRellenarAvisaYNoGuardaNinguno()
        Ejecutar("INSERT INTO monedasentrada (valor) VALUES (2)")
        Dim f = Abrir()
        Ctl(Of Button)(f, "Button2").PerformClick()
        Ctl(Of TextBox)(f, "txtNumMonedas").Text = "2"
        Ctl(Of TextBox)(f, "val_Aux0").Text = "1"

        ' With two values requested and only one filled in, a single warning is expected. The
        ' existing row 2 is still deleted, but nothing new is inserted, and the editor panel stays
        ' visible.
        Assert.Single(PulsarCerrandoAvisos(Ctl(Of Button)(f, "Button4")))

        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM monedasentrada")))
        Assert.True(Ctl(Of Panel)(f, "Panel2").Visible)
    End Sub

    <Fact>
    Public Sub CierreCiego_NoMuestraLasVentasPeroSiElConteo()
        Ejecutar("INSERT INTO monedasentrada (valor) VALUES (10)",
                 "INSERT INTO parametros_tpv (CORREO_EMAIL) VALUES ('4444444444')",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (120, 'TARJETA', '3', " & Hace2Dias & ")")
        ' The parametros_tpv row makes this a blind close: card and sales boxes stay empty, and
        ' the cash figure is 4 × 10 = 40 without the 120 card sale.
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "TTipo_Aux0").Text = "4"

        Assert.Equal("", Texto(f, "ct_tarjeta"))
        Assert.Equal("", Texto(f, "txtFactTotal"))
        Assert.Equal("40.00", Texto(f, "txtInicialEfectivo"))
    End Sub

    <Fact>
    Public Sub HorarioQuePasaLaMedianoche_ElListadoEmpiezaElDiaAnterior()
        Ejecutar("INSERT INTO horario_caja (aplicacion, horaapertura, horacierre) VALUES ('D1P1', #22:00#, #06:00#)",
                 "INSERT INTO horario_caja (aplicacion, horaapertura, horacierre) VALUES ('D2P2', #09:00#, #21:00#)")
        Dim f = Abrir()
        Dim bd As New Utilidades.ConexionBD(cn)

        ' A schedule that opens at 22:00 and closes at 06:00 ends the next day. One that runs from
        ' 09:00 to 21:00 does not.
        Assert.True(f.EsHorarioCierreDiaSiguiente(bd, "D1P1"))
        Assert.False(f.EsHorarioCierreDiaSiguiente(bd, "D2P2"))
    End Sub

    ' El cierre elige antes el empleado en frmSelEmpleado, cuyo Load acaba leyendo la licencia (Utilidades1.ObtenerTipoLic,
    ' hecha de textos ocultos), que lanza: Mono cierra el diálogo. La prueba elige el empleado en el diálogo sin mostrarlo
    ' y da los pasos que siguen en cmdCerrarCaja: la caja inicial, el alta del cierre y su ticket.
    <Fact>
    Public Sub CerrarCaja_ConEmpleadoYClaveAnotaElCierreYPideSuTicket()
        Ejecutar("INSERT INTO monedasentrada (valor) VALUES (10)",
                 "INSERT INTO DependientaTeclas (CodigoDependienta, Nombre, Apellidos, colorBoton, Clave, porcentortien, Activo) VALUES (7, 'Ana', 'Gil', '', '1234', 5, 1)",
                 "INSERT INTO CAJA (codcaja) VALUES (41)", "INSERT INTO configuracione (cajareal, verifactu_Emisor) VALUES ('SI', 'T1')",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA) VALUES (120, 'TARJETA', '3', " & Hace2Dias & ")")
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "TTipo_Aux0").Text = "4"

        Dim privado = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnClick is called directly because the selection dialog is never shown.
        ' Button.PerformClick does nothing on a control that cannot be selected, and PictureBox
        ' has no PerformClick at all.
        Dim clic = Sub(c As Control) GetType(Control).GetMethod("OnClick", privado).Invoke(c, {EventArgs.Empty})
        Dim seleccion As New frmSelEmpleado(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "ES")
        GetType(frmSelEmpleado).GetMethod("CargarEmpleados", privado).Invoke(seleccion, Nothing)
        ' The first PictureBox inside the first ObjetoPanel is the employee tile loaded by
        ' CargarEmpleados. Clicking it selects that employee before the password is typed.
        clic(Todos(Todos(seleccion).OfType(Of PanelTactil.ObjetoPanel)().First()).OfType(Of PictureBox)().First())
        Ctl(Of TextBox)(seleccion, "txtPW").Text = "1234"
        clic(Ctl(Of Button)(seleccion, "cmd_Aceptar"))
        Assert.Equal(DialogResult.OK, seleccion.DialogResult)

        Dim ticket As String = Nothing
        ' A WinForms timer keeps ticking inside each modal message loop. It answers whichever
        ' modal form opened last: it reads and closes the screen ticket, or enters 60 as the
        ' opening cash.
        Dim dialogos As New Timer() With {.Interval = 100}
        AddHandler dialogos.Tick, Sub()
                                      Dim d = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(m) m.Modal)
                                      If TypeOf d Is Listados_Caja_Ventas.frmTicketPantalla Then
                                          ticket = Ctl(Of TextBox)(d, "txtTicket").Text
                                          d.Close()
                                      ElseIf TypeOf d Is frmCajaInicial Then
                                          Ctl(Of TextBox)(d, "txtCajaInicial").Text = "60"
                                          Ctl(Of Button)(d, "cmd_Aceptar").PerformClick()
                                      End If
                                  End Sub
        dialogos.Start()
        Try
            Dim caja As New frmCajaInicial(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "ES", 2)
            Assert.Equal(DialogResult.OK, caja.ShowDialog())
            ' These are the same steps cmdCerrarCaja takes after choosing the employee.
            ' controlCierre gets the employee code and the private cajaInicial value and returns
            ' the new till code, which CierredeCaja then prints.
            Dim codCaja = GetType(frmPrincipal).GetMethod("controlCierre", privado).Invoke(f, {seleccion.codEmpleadoSel, GetType(frmCajaInicial).GetField("cajaInicial", privado).GetValue(caja)})
            GetType(frmPrincipal).GetMethod("CierredeCaja", privado).Invoke(f, {codCaja})
        Finally
            dialogos.Stop()
        End Try

        ' The new CAJA row gets 42, one above the existing 41. It also holds employee 7, opening
        ' cash 60 from the dialog, and the 4 × 10 count.
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM CAJA WHERE codcaja = 42 AND empleado = 7 AND importe = 60 AND recuento = 40 AND verifactu_Emisor = '3'")))
        ' The open invoice is stamped with the new till code.
        Assert.Equal(42L, CLng(Leer("SELECT idcaja FROM FACTURA_VF")))
        ' El ticket de cierre que 030 enseña en pantalla lleva el conteo de la caja 42.
        Assert.Contains("CIERRE DE CAJA", ticket)
    End Sub

    <Fact>
    Public Sub CajaInicial_SinCifraAvisaYSigueAbierta()
        Dim caja As New frmCajaInicial(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "ES", 2)
        caja.Show()
        ' A lone "-" is not a number. A warning is expected, the dialog stays visible and
        ' cajaInicial stays at 0.
        Ctl(Of TextBox)(caja, "txtCajaInicial").Text = "-"

        Assert.Single(PulsarCerrandoAvisos(Ctl(Of Button)(caja, "cmd_Aceptar")))

        Assert.True(caja.Visible)
        Assert.Equal(0.0, CDbl(GetType(frmCajaInicial).GetField("cajaInicial", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(caja)))
    End Sub

    <Fact>
    Public Sub VariosValesYComprobantes_SumanTodos()
        Ejecutar("INSERT INTO COMPROBAR (TOTALFACTURA, formadepago, verifactu_Emisor, fecha) VALUES (10, 'TARJETA', '3', " & Hace2Dias & ")",
                 "INSERT INTO COMPROBAR (TOTALFACTURA, formadepago, verifactu_Emisor, fecha) VALUES (20, 'TARJETA', '3', " & Hace2Dias & ")",
                 "INSERT INTO VALE_VF (importetotal, formadepago, verifactu_Emisor, fecha) VALUES (2, 'TARJETA', '3', " & Hace2Dias & ")",
                 "INSERT INTO VALE_VF (importetotal, formadepago, verifactu_Emisor, fecha) VALUES (3, 'TARJETA', '3', " & Hace2Dias & ")")

        Dim f = Abrir()

        ' Every COMPROBAR row and every voucher counts, not just the first: 10 + 20 − 2 − 3.
        Assert.Equal("25.00", Texto(f, "ct_tarjeta"))   ' 10 + 20 - 2 - 3
        Assert.Equal("25.00", Texto(f, "txtFactTotal"))
    End Sub

    <Fact>
    Public Sub Cierre_NoQuitaLosDocumentosDeUnCierreAnteriorYTomaLosTickets()
        Ejecutar("INSERT INTO CAJA (codcaja) VALUES (41)",
                 "INSERT INTO FACTURA_VF (TOTALFACTURA, formadepago, verifactu_Emisor, FECHA_FACTURA, idcaja) VALUES (100, 'TARJETA', '3', " & Hace2Dias & ", 41)",
                 "INSERT INTO TICKET_VF (TOTALTICKET, formadepago, verifactu_Emisor, fecha) VALUES (10, 'TARJETA', '3', " & Hace2Dias & ")")
        Dim f = Abrir()

        ' controlCierre is called straight away with employee 7 and 60 opening cash. The invoice
        ' already tied to till 41 keeps that code, while the unassigned ticket is stamped with the
        ' new 42.
        GetType(frmPrincipal).GetMethod("controlCierre", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {7L, 60.0})

        Assert.Equal(41L, CLng(Leer("SELECT idcaja FROM FACTURA_VF")))
        Assert.Equal(42L, CLng(Leer("SELECT idcaja FROM TICKET_VF")))
    End Sub

    ''' <summary>
    ''' Walks the tree depth first, yielding each control before its children, so nested controls
    ''' can be reached with OfType.
    ''' </summary>
    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function
End Class
