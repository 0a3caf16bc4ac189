' Tests the regional-settings form and the numbering-range form against a database seeded through
' the base class. Each test inserts its rows first, because the forms read them when they open. It
' then acts on the form by setting text, clicking a flag item or pressing a button, and checks the
' controls and the tables that result. All tests share the base class's connection cn and the
' "D1"/"P1" arguments.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports ConfRegional

Public Class ConfRegionalTests
    Inherits PruebaConBaseDatos

    ' La pantalla como la abren las otras partes y el inicio.
    Private Function Abrir() As frm_Principal
        ' The constructor is called directly rather than the shared Instance property, so each
        ' test gets a new form and not one left over from an earlier test.
        Dim f As New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        ' Processes pending window messages so the form has finished showing before the test reads
        ' its controls.
        Application.DoEvents()
        Return f
    End Function

    ' Pulsa el recuadro de un formato del panel de banderas.
    Private Shared Sub PulsarFormato(f As frm_Principal, nombre As String)
        Dim panel = Ctl(Of PanelTactil.PanelTactil)(f, "panelBanderas")
        Dim recuadro = Todos(panel).OfType(Of PanelTactil.ObjetoPanel)().First(Function(o) o.TextoLabel = nombre)
        Dim imagen = Todos(recuadro).OfType(Of PictureBox)().First()
        ' OnClick is protected, so reflection is used to raise the first PictureBox's Click as a
        ' user click would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(imagen, {EventArgs.Empty})
    End Sub

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        ' Depth-first walk: each child is followed by all its descendants, so controls nested at
        ' any depth are found.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    <Fact>
    Public Sub MuestraLaConfiguracionYCreaLasCotizacionesQueFaltan()
        Ejecutar("INSERT INTO TRADUCIRPANELBANDERAS (NOMBRE, IDIOMA, ORDEN) VALUES ('Boleta', 'pe.png', 2)",
                 "INSERT INTO TRADUCIRPANELBANDERAS (NOMBRE, IDIOMA, ORDEN) VALUES ('Factura', 'es.png', 1)",
                 "INSERT INTO CONFREGIONAL (Decimales) VALUES (1)",
                 "INSERT INTO PARAMENTRO_EMPRESA (albar_ser) VALUES (120)",
                 "INSERT INTO Identificador_Fiscal (Codigo, impuesto_fijo, Impuesto, simbolo, idFiscal_Empresa, FormatoFactura) VALUES ('minilector', True, 'IGV', 'S/', 'B123', 'F-')")

        Dim f = Abrir()

        Assert.Equal("1", Ctl(Of TextBox)(f, "txtNumDecimales").Text)
        Assert.Equal("120", Ctl(Of TextBox)(f, "txtFactInicial").Text)
        Assert.Equal("IGV", Ctl(Of TextBox)(f, "txtNomImpuesto").Text)
        Assert.Equal("B123", Ctl(Of TextBox)(f, "txtidFiscal").Text)
        Assert.True(Ctl(Of RadioButton)(f, "optSi_SegundoImp").Checked)
        Assert.True(Ctl(Of CheckBox)(f, "chkActivarFormatFactura").Checked)
        Assert.True(Ctl(Of Panel)(f, "frBoleta").Visible)
        Dim formatos = Todos(Ctl(Of PanelTactil.PanelTactil)(f, "panelBanderas")).OfType(Of PanelTactil.ObjetoPanel)().Select(Function(o) o.TextoLabel)
        Assert.Equal({"Factura", "Boleta"}, formatos.ToArray())
        ' No Divisas rows are seeded, so the three counted here exist only after the form opens.
        Assert.Equal(3L, Leer("SELECT COUNT(*) FROM Divisas"))
        ' Both sides go through FormatNumber with 2 decimals, so the comparison holds whatever
        ' decimal separator the culture uses.
        Assert.Equal(FormatNumber(0.75, 2), FormatNumber(Ctl(Of TextBox)(f, "txtCotDolar").Text, 2))
        Assert.Equal(Ctl(Of Label)(f, "Label9").Left - 15, Ctl(Of LocucionVoz.LocucionVozMini)(f, "LocucionVozMini1").Left)
        ' Values loaded at open must not count as a change, so the button panel stays hidden.
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    <Fact>
    Public Sub ElegirUnFormatoCambiaElMarcoDeBoletaYMuestraLosBotones()
        Ejecutar("INSERT INTO TRADUCIRPANELBANDERAS (NOMBRE, IDIOMA, ORDEN) VALUES ('Boleta Perú', 'pe.png', 1)",
                 "INSERT INTO TRADUCIRPANELBANDERAS (NOMBRE, IDIOMA, ORDEN) VALUES ('Factura', 'es.png', 2)")
        Dim f = Abrir()
        Dim boleta = Ctl(Of Panel)(f, "frBoleta")

        ' "Boleta Perú" lower-cased contains "boleta", so frBoleta shows, and a click after
        ' start-up turns on change mode.
        PulsarFormato(f, "Boleta Perú")
        Assert.True(boleta.Visible)
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)

        ' "Factura" contains neither "boleta" nor "ticket", so the receipt panel hides and the
        ' decimals box is enabled again.
        PulsarFormato(f, "Factura")
        Assert.False(boleta.Visible)
        Assert.True(Ctl(Of TextBox)(f, "txtNumDecimales").Enabled)
    End Sub

    <Fact>
    Public Sub NoCambiaLaNumeracionSiYaSeEnviaronFacturasEsteAnio()
        Ejecutar("INSERT INTO TRADUCIRPANELBANDERAS (NOMBRE, IDIOMA, ORDEN) VALUES ('Factura', 'es.png', 1)",
                 "INSERT INTO Identificador_Fiscal (Codigo, impuesto_fijo) VALUES ('predeterminado', False)",
                 "INSERT INTO TIENDA (ID, FECHAFACTURA) VALUES ('1', '" & Date.Today.ToString("yyyy-MM-dd") & "')")
        Dim f = Abrir()
        PulsarFormato(f, "Factura")
        Ctl(Of TextBox)(f, "txtNumDecimales").Text = "1"

        ' Decimals "1" passes the range check, so the final "Aviso" comes from the numbering
        ' block. That block exits before guardar_datos, which leaves PARAMETROSTIENDA empty.
        Assert.Equal("Aviso", PulsarCerrandoAvisos(Ctl(Of Button)(f, "cmdAceptar")).Last())
        Assert.True(f.Visible)
        Assert.Equal(0L, Leer("SELECT COUNT(*) FROM PARAMETROSTIENDA"))
    End Sub

    ' Unos decimales con letras (pegadas: el filtro de teclas las deja pasar así) dan el aviso de los decimales y no guardan.
    <Fact>
    Public Sub UnosDecimalesConLetrasDanElAvisoYNoGuardan()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtNumDecimales").Text = "dos"

        ' Exactly one message shows that the save stopped at the decimals check.
        Assert.Equal({"Aviso"}, PulsarCerrandoAvisos(Ctl(Of Button)(f, "cmdAceptar")))
        Assert.True(f.Visible)
        Assert.Equal(0L, Leer("SELECT COUNT(*) FROM PARAMETROSTIENDA"))
    End Sub

    ' En una configuración con coma decimal (la española), las cotizaciones se graban con su valor.
    <Fact>
    Public Sub GuardarConComaDecimal_GrabaLasCotizaciones()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtNumDecimales").Text = "2"
        Ctl(Of TextBox)(f, "txtCotEuro").Text = "1,5"
        Ctl(Of TextBox)(f, "txtCotDolar").Text = "0,8"
        Ctl(Of TextBox)(f, "txtCotOtro").Text = "2,25"
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' Under es-ES, CDbl reads "1,5" as 1.5. The Finally restores the culture so later tests
        ' are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Try
            ' Called directly, this skips the accept-button checks. With no TIENDA row, the
            ' next-number blocks find nothing to read.
            f.guardar_datos()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try

        ' Ids 1, 2 and 3 receive the euro, dollar and other rates in that order.
        Assert.Equal({1.5, 0.8, 2.25}, {1, 2, 3}.Select(Function(id) CDbl(Leer("SELECT Cotizacion FROM Divisas WHERE id = " & id))))
    End Sub

    <Fact>
    Public Sub LosRangosDeNumeracionSeCarganYSeGuardan()
        Ejecutar("INSERT INTO rep_dom (DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC) VALUES ('B01', 42, 42, 100, 1)")
        Dim f As New frmParametrosRepDom(cn, "D1", "P1")
        f.Show()
        ' NROFAC 42 is shown padded to eight digits.
        Assert.Equal("00000042", Ctl(Of TextBox)(f, "txtNroInicial").Text)
        Assert.Equal("100", Ctl(Of TextBox)(f, "txtCantidadFac").Text)

        ' An empty quantity for the first range is expected to remove its row (COD_FAC = 1).
        Ctl(Of TextBox)(f, "txtCantidadFac").Text = ""
        Ctl(Of TextBox)(f, "txtCodInicial2").Text = "B02"
        Ctl(Of TextBox)(f, "txtNroInicial2").Text = "00000007"
        Ctl(Of TextBox)(f, "txtCantidadFac2").Text = "50"
        Ctl(Of Button)(f, "bt_aceptar").PerformClick()

        Assert.Equal(0L, Leer("SELECT COUNT(*) FROM rep_dom WHERE COD_FAC = 1"))
        Assert.Equal("B02", Leer("SELECT DESDE FROM rep_dom WHERE COD_FAC = 2 AND NROFAC = 7 AND CANTIDADFAC = 50"))
        Assert.Equal("00000007", Ctl(Of TextBox)(f, "txtNroInicial2").Text)
    End Sub

    <Fact>
    Public Sub UnNumeroInicialNoNumericoNoBorraElRango()
        Ejecutar("INSERT INTO rep_dom (DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC) VALUES ('B01', 42, 42, 100, 1)",
                 "INSERT INTO rep_dom (DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC) VALUES ('B02', 7, 7, 50, 2)")
        Dim f As New frmParametrosRepDom(cn, "D1", "P1")
        f.Show()

        ' A non-numeric start number must leave both stored ranges unchanged.
        Ctl(Of TextBox)(f, "txtNroInicial").Text = "4A"
        Ctl(Of Button)(f, "bt_aceptar").PerformClick()

        Assert.Equal(42L, CLng(Leer("SELECT NROFAC FROM rep_dom WHERE COD_FAC = 1")))
        Assert.Equal(7L, CLng(Leer("SELECT NROFAC FROM rep_dom WHERE COD_FAC = 2")))
    End Sub

    <Fact>
    Public Sub ConLaMigracionActivaLaPantallaSeAbre()
        ' With this MINI row present, the test checks only that the form still opens.
        Ejecutar("INSERT INTO MINI (tabla, campo, valor, valor1) VALUES ('Parametros Usuario', 'Migrar Datos a Informes', 'Migrar', 'E1')")

        Dim f = Abrir()

        Assert.True(f.Visible)
    End Sub
End Class
