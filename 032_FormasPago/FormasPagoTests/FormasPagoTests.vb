' Exercises the payment-method maintenance screen frm_Principal against a database that the
' constructor seeds with three payment methods (codes 1 to 3), a configuration row and a
' restriction row. Each test opens the screen through Abrir, drives its buttons and tiles, and
' then checks the shown code and name, the Formas_Pago rows and the tile labels. Nuevo, Eliminar
' and Recuperar stop at the license read, so their tests call the later steps directly: private
' methods through Privado and the private modo field through Modo. Every test closes the screen
' with cmd_Salir, so the next Abrir builds a fresh instance.
Imports System.Reflection
Imports System.Windows.Forms
Imports FormasPago

Public Class FormasPagoTests
    Inherits PruebaConBaseDatos

    ' Utilidades1.ObtenerTipoLic se hace con textos ocultos y lanza: la comprobación de licencia al mostrarse, Nuevo
    ' (ComprobarLimiteItems), Eliminar y Recuperar se paran ahí; sus pruebas dan los pasos que siguen a esa lectura.

    Public Sub New()
        ' Code 1 carries the short colour '255' that UnColorCortoSePintaComoColorOle reads, and
        ' the other two carry an empty colour; the nombre_formulario 'D1P1' joins the two
        ' identifiers that Abrir passes.
        Ejecutar("INSERT INTO Formas_Pago (Codigo, Cuenta, Descripcion, Color) VALUES ('1', 'Caja', 'Efectivo', '255')",
                 "INSERT INTO Formas_Pago (Codigo, Cuenta, Descripcion, Color) VALUES ('2', 'Banco', 'Tarjeta', '')",
                 "INSERT INTO Formas_Pago (Codigo, Cuenta, Descripcion, Color) VALUES ('3', 'Banco', 'Cheque', '')",
                 "INSERT INTO PVConfiguracion (LeerPantallas, MantenimientoZonas, ComprobarMaxItems, ColorActivado) VALUES (1, 1, 50, True)",
                 "INSERT INTO Restricciones (identificador, usuario, formulario, activo, nombre_formulario) VALUES ('M', 'FormasPagoSystem.DraFormasPago.frm_Principal', 'frm_Principal', 'SI', 'D1P1')")
    End Sub

    ' La pantalla como la abre el programa. Al mostrarse comprueba la licencia, que lanza (SinLicencia): Load ya ha
    ' corrido y la pantalla queda abierta.
    Private Function Abrir() As frm_Principal
        Dim f = frm_Principal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "Español")
        ' Show throws from the license check after Load has already run; Record.Exception swallows
        ' that exception, so the test keeps an open, loaded screen.
        Record.Exception(Sub() f.Show())
        Return f
    End Function

    Private Function Cerrar(f As frm_Principal) As frm_Principal
        ' Returning the form lets a test write Cerrar(Abrir()) and still hold the closed instance.
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Return f
    End Function

    Private Shared Function Recuadros(f As Form) As List(Of PanelTactil.ObjetoPanel)
        ' Tiles can sit inside nested containers of panelFormasPago, so the search walks every
        ' level before keeping only the ObjetoPanel controls.
        Return Todos(Ctl(Of PanelTactil.PanelTactil)(f, "panelFormasPago")).OfType(Of PanelTactil.ObjetoPanel)().ToList()
    End Function

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        ' The walk is depth first, with each child listed before its own descendants; a control
        ' with no children yields an empty sequence, which ends the recursion.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    Private Shared Sub Clic(c As Control)
        ' Control.OnClick is protected, so reflection calls it to raise Click at once, whereas
        ' Button.PerformClick first checks that the button can be selected.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub Privado(f As frm_Principal, metodo As String)
        ' Looks up a parameterless non-public instance method by name; for an unknown name
        ' GetMethod returns Nothing and the Invoke call fails.
        GetType(frm_Principal).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
    End Sub

    Private Shared Sub Modo(f As frm_Principal, modo As String)
        ' Writes the private modo field that Aceptar reads; the tests set "ADD" to save a new
        ' record and "DEL" to delete the shown one.
        GetType(frm_Principal).GetField("modo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, modo)
    End Sub

    Private Shared Function Nombre(f As Form) As String
        ' Joins code and name with a space, so the first seeded row gives "1 Efectivo".
        Return Ctl(Of TextBox)(f, "txtcodigo").Text & " " & Ctl(Of TextBox)(f, "txtnombre").Text
    End Function

    <Fact>
    Public Sub Abrir_MuestraUnRecuadroPorFormaDePagoYLaPrimera()
        Dim f = Abrir()
        Try
            ' Labels are sorted because the test checks which tiles exist, not their order in the
            ' panel.
            Assert.Equal({"Cheque", "Efectivo", "Tarjeta"}, Recuadros(f).Select(Function(o) o.TextoLabel).OrderBy(Function(t) t).ToArray())
            Assert.Equal("1 Efectivo", Nombre(f))
            Assert.True(Ctl(Of RadioButton)(f, "optColores").Checked)
            ' fm_boton stays hidden while a record is only being shown; typing into a field makes
            ' it visible, as the short-name test shows.
            Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
        Finally
            Cerrar(f)
        End Try
        ' A screen opened after Cerrar must be a new object, not the closed one.
        Assert.NotSame(f, Cerrar(Abrir()))
    End Sub

    <Fact>
    Public Sub Navegar_BotonesYRecuadrosMuestranLaFormaDePagoSinEntrarEnCambios()
        Dim f = Cerrar(Abrir())
        f = Abrir()
        Ctl(Of Button)(f, "cmdUltimo").PerformClick()
        ' Siguiente on the last record keeps that record, so Ultimo followed by Siguiente still
        ' shows code 3.
        Ctl(Of Button)(f, "cmdSiguiente").PerformClick()
        Assert.Equal("3 Cheque", Nombre(f))
        Ctl(Of Button)(f, "cmdAnterior").PerformClick()
        Assert.Equal("2 Tarjeta", Nombre(f))
        Ctl(Of Button)(f, "cmdPrimero").PerformClick()
        ' Anterior on the first record keeps it, so the screen still shows code 1.
        Ctl(Of Button)(f, "cmdAnterior").PerformClick()
        Assert.Equal("1 Efectivo", Nombre(f))
        ' Clicks the button inside the Cheque tile, which is found among the tile's nested
        ' controls.
        Clic(Todos(Recuadros(f).First(Function(o) o.TextoLabel = "Cheque")).OfType(Of Button)().First())
        Assert.Equal("3 Cheque", Nombre(f))
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub Buscar_MuestraLaFormaDePagoElegida()
        ' The double click below lands on column 0 of row index 1, the second of these rows, so
        ' the search must hand back code 2.
        Ejecutar("INSERT INTO FORMA_PAGO (id, Nombre) VALUES (1, 'Efectivo')", "INSERT INTO FORMA_PAGO (id, Nombre) VALUES (2, 'Tarjeta')")
        Dim f = Abrir()
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(),
            Sub(d)
                Dim grid = Ctl(Of DataGridView)(d, "grid_resultado")
                GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).
                    Invoke(grid, {New DataGridViewCellEventArgs(0, 1)})
            End Sub)
        Assert.Equal("2 Tarjeta", Nombre(f))
        Cerrar(f)
    End Sub

    ' El buscador devuelve NINGUNO al salir sin elegir (antes se esperaba "@@@" y se partía el resultado en dos líneas).
    <Fact>
    Public Sub Buscar_SinElegirDejaLaFormaDePagoQueHabia()
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmdSiguiente").PerformClick()
        ' Leaving the search dialog through its own cmd_Salir chooses nothing, so code 2 from the
        ' earlier Siguiente must stay shown.
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(), Sub(d) Ctl(Of Button)(d, "cmd_Salir").PerformClick())
        Assert.Equal("2 Tarjeta", Nombre(f))
        Cerrar(f)
    End Sub

    ' Tras la licencia, Recuperar abre la recuperación de 024 (que lista todas las formas de pago), quita la baja de la
    ' elegida, recarga los recuadros y la muestra.
    <Fact>
    Public Sub Recuperar_QuitaLaBajaYMuestraLaFormaDePagoRecuperada()
        ' A non-null F_BAJA marks code 3 as withdrawn, and the recovery must clear it.
        Ejecutar("UPDATE Formas_Pago SET F_BAJA = #2024-02-02# WHERE Codigo = '3'")
        Dim f = Abrir()
        Try
            ' Row index 2 is the third listed payment method, which is code 3 given the seeded
            ' order; after Aceptar, Recuperar returns its result text.
            Dim resul = Usar(Function() New Recuperar.FormasPago().Recuperar(cn),
                             Sub(d)
                                 Dim grid = Ctl(Of DataGridView)(d, "grid_resultado")
                                 grid.CurrentCell = grid.Rows(2).Cells("Codigo")
                                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
                             End Sub)
            Privado(f, "CargarItems")
            ' Only the text before the first vbCrLf goes to BuscarEnTabla; if the text has no line
            ' break, the whole of it is passed.
            f.BuscarEnTabla(Split(resul, vbCrLf)(0))
            Privado(f, "MostrarFormaPago")
            Assert.Equal(DBNull.Value, Leer("SELECT F_BAJA FROM Formas_Pago WHERE Codigo = '3'"))
            Assert.Equal("3 Cheque", Nombre(f))
        Finally
            Cerrar(f)
        End Try
    End Sub

    ' Tras el límite de la licencia, Nuevo limpia la ficha y propone el código siguiente al del contador; Aceptar lo graba.
    <Fact>
    Public Sub Nuevo_ProponeElCodigoSiguienteYGuarda()
        ' The counter holds 3, so the proposed code is 3 + 1 = 4.
        Ejecutar("INSERT INTO Codigo_idEmpresa_Idioma (codFormaPago) VALUES (3)")
        Dim f = Abrir()
        Try
            ' The test clears the record and proposes the next code, then sets ADD so that Aceptar
            ' inserts a row.
            Privado(f, "LimpiarCampos")
            Privado(f, "CargarNuevoCodigo")
            Modo(f, "ADD")
            Assert.Equal("4", Ctl(Of TextBox)(f, "txtcodigo").Text)
            Ctl(Of TextBox)(f, "txtnombre").Text = "Transferencia"
            Ctl(Of Button)(f, "cmdAceptar").PerformClick()
            Assert.Equal("Transferencia", Leer("SELECT Descripcion FROM Formas_Pago WHERE Codigo = '4'"))
            ' The tiles are reloaded after saving, so the new name gets its own tile.
            Assert.Contains("Transferencia", Recuadros(f).Select(Function(o) o.TextoLabel))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Modificar_GuardaElNombreCambiado()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Metálico"
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.Equal("Metálico", Leer("SELECT Descripcion FROM Formas_Pago WHERE Codigo = '1'"))
        Assert.Equal({"Cheque", "Metálico", "Tarjeta"}, Recuadros(f).Select(Function(o) o.TextoLabel).OrderBy(Function(t) t).ToArray())
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub Modificar_UnNombreDeMenosDeCuatroLetrasNoSeGuarda()
        Dim f = Abrir()
        ' Three letters fall short of the four-letter minimum, and typing alone already enters
        ' change mode.
        Ctl(Of TextBox)(f, "txtnombre").Text = "Efe"
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)
        ' PulsarCerrandoAvisos clicks Aceptar and dismisses the notices that follow; the last text
        ' it returns must be "Grabar".
        Assert.Equal("Grabar", PulsarCerrandoAvisos(Ctl(Of Button)(f, "cmdAceptar")).Last())
        ' The panel stays up and the row keeps "Efectivo", so the refused save leaves the screen
        ' in change mode without writing anything.
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)
        Assert.Equal("Efectivo", Leer("SELECT Descripcion FROM Formas_Pago WHERE Codigo = '1'"))
        Cerrar(f)
    End Sub

    ' Tras la licencia, Eliminar entra en modo cambios para borrar; Aceptar borra la forma de pago mostrada.
    <Fact>
    Public Sub Eliminar_QuitaLaFormaDePagoMostrada()
        Dim f = Abrir()
        Try
            ' Aceptar then deletes code 1, the record shown since the screen opened.
            f.ModoCambios()
            Modo(f, "DEL")
            Ctl(Of Button)(f, "cmdAceptar").PerformClick()
            Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Formas_Pago WHERE Codigo = '1'")))
            Assert.Equal({"Cheque", "Tarjeta"}, Recuadros(f).Select(Function(o) o.TextoLabel).OrderBy(Function(t) t).ToArray())
        Finally
            Cerrar(f)
        End Try
    End Sub

    ' Un color de menos de diez caracteres (255, rojo OLE) hacía fallar la carga de los recuadros.
    <Fact>
    Public Sub UnColorCortoSePintaComoColorOle()
        Dim f = Abrir()
        ' As an OLE colour, 255 sets only the red byte, so the Efectivo tile must come out as
        ' Color.Red.
        Assert.Equal(Color.Red.ToArgb(), Recuadros(f).First(Function(o) o.TextoLabel = "Efectivo").ColorBoton.ToArgb())
        Cerrar(f)
    End Sub
End Class
