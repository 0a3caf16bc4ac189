Imports System.Windows.Forms
Imports Configuracion

Public Class ConfiguracionTests
    Inherits PruebaConBaseDatos

    ' Al cargarse, la pantalla lee la licencia (Utilidades1.ObtenerTipoLic, hecha de textos ocultos), que lanza,
    ' y no llega a mostrar la configuración: las pruebas pulsan en la pantalla sin mostrarla.

    ' La pantalla como la abre el inicio: conexión, disco, proc, redimensionar, idioma.
    Private Function Abrir() As frm_Principal
        Return New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
    End Function

    Private Shared Sub Clic(f As Form, boton As String)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(f, boton), {EventArgs.Empty})
    End Sub

    Private Shared Function Abierta(Of T As Form)() As Boolean
        Return Application.OpenForms.OfType(Of T)().Any()
    End Function

    ' Hace la llamada cerrando los avisos (MsgBox) que abra.
    Private Shared Function ConAvisos(llamada As Action) As Exception
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                    If modal IsNot Nothing Then modal.Close()
                                End Sub
        cerrar.Start()
        Try
            Return Record.Exception(llamada)
        Finally
            cerrar.Stop()
        End Try
    End Function

    <Fact>
    Public Sub ConfRegional_AbreLaConfiguracionRegional()
        Dim f = Abrir()
        Clic(f, "cmdConfRegional")
        Assert.True(Abierta(Of ConfRegional.frm_Principal)())
    End Sub

    ' Con TicketBAI activado no se borran los datos de prueba: avisa y vuelve a los botones. La conexión de la
    ' pantalla (_database) se pone en su Load, antes de la licencia.
    <Fact>
    Public Sub EliminarDatosPrueba_ConTicketBaiActivado_NoBorra()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, TicketBai, VeriFactu) VALUES (0, -1, 0)")
        Dim f = CargarHastaLaLicencia()
        Clic(f, "cmdEliminarDatosPrueba")
        Assert.Null(ConAvisos(Sub() Clic(f, "cmdAceptarEliminarDatosPrueba")))
        Assert.False(Ctl(Of Control)(f, "frEliminarDatosPrueba").Visible)
    End Sub

    ' Aceptar guarda los datos de la empresa en su fila de Configuracion.
    <Fact>
    Public Sub Aceptar_GuardaLosDatosDeLaEmpresa()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, Nombre) VALUES (0, 'Vieja')", "INSERT INTO Otros (Empresa, NumFacInicial) VALUES ('D1P1', '1')")
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Ferretería Sol"
        ConAvisos(Sub() Clic(f, "cmdAceptar"))
        Assert.Equal("Ferretería Sol", Leer("SELECT Nombre FROM Configuracion WHERE idEmpresa = 0"))
    End Sub
    ' Carga la pantalla hasta donde llega: su Load se para en la lectura de la licencia (Utilidades1.ObtenerTipoLic),
    ' ya con su conexión puesta; las pruebas siguen desde ahí. Disco y proc son números, como los de Parametro: la
    ' fila de Otros se busca con ellos sin comillas.
    Private Function CargarHastaLaLicencia() As frm_Principal
        Ejecutar("INSERT INTO Otros (Empresa, NumFacInicial, animacion, PuertoEsClaveMasSecuencial) VALUES ('12', '1', 0, 0)")
        Dim f As New frm_Principal(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "es")
        Dim fallo = Record.Exception(Sub() GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty}))
        Assert.Contains("ObtenerTipoLic", fallo.InnerException.StackTrace)
        Return f
    End Function

    ' Mostrar la configuración: la doble numeración (fila DobleNumeracion de relaciones_fijas), las facturas
    ' rectificativas y el cierre ciego (su fila de CONFIGURACION, 'S') se leen marcados; sin ellas, no.
    <Fact>
    Public Sub MostrarConfiguracion_LeeLaDobleNumeracionLasRectificativasYElCierreCiego()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, TipoDocEmitido, modoCopiaGRupoSeccion, bContraseña, EspDinDep, Privacidad, CajaDiaria, PedirEmpleado, TicketBai, VeriFactu, bloqueoSinStock) VALUES (0, -1, 0, 0, 0, 0, 0, 0, 0, 0, 0)")
        Dim f = CargarHastaLaLicencia()
        f.MostrarConfiguracion()
        f.CargarCheckConteoCierreCiego()
        Assert.False(Ctl(Of CheckBox)(f, "chkDobleNumeracion").Checked)
        Assert.False(Ctl(Of CheckBox)(f, "chkFacturasRect").Checked)
        Assert.False(Ctl(Of CheckBox)(f, "chkCierreCiego").Checked)

        Ejecutar("INSERT INTO relaciones_fijas (indice) VALUES ('DobleNumeracion')",
                 "INSERT INTO Configuracion (Campo, Valor) VALUES ('FacturasRectificativas', 'True')",
                 "INSERT INTO Configuracion (Titulo, Contenido) VALUES ('CIERRE_FRONT_CIEGO', 'S')")
        f.MostrarConfiguracion()
        f.CargarCheckConteoCierreCiego()
        Assert.True(Ctl(Of CheckBox)(f, "chkDobleNumeracion").Checked)
        Assert.True(Ctl(Of CheckBox)(f, "chkFacturasRect").Checked)
        Assert.True(Ctl(Of CheckBox)(f, "chkCierreCiego").Checked)
    End Sub

    ' El filtro por terminal se graba en cuanto se marca o desmarca: la marca de la empresa en Configuracion y el
    ' número en blanco de los terminales sin número, lo que la configuración lee para mostrarlo marcado.
    <Fact>
    Public Sub FiltroTerminal_SeGrabaAlMarcarYAlDesmarcar()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, TerminalActivo) VALUES (0, 0)", "INSERT INTO terminales (Codigo) VALUES (1)")
        Dim f = CargarHastaLaLicencia()
        Ctl(Of CheckBox)(f, "chkActivarFiltroTerminal").Checked = True
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Configuracion WHERE idEmpresa = 0 AND TerminalActivo = -1")))
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM terminales WHERE NumeroTerminal = Space(20)")))
        Ctl(Of CheckBox)(f, "chkActivarFiltroTerminal").Checked = False
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Configuracion WHERE idEmpresa = 0 AND TerminalActivo = -1")))
    End Sub

    ' Pedir empleado se graba en cuanto se marca o desmarca, en la marca de la empresa en Configuracion que la
    ' configuración lee para mostrarlo marcado.
    <Fact>
    Public Sub PedirEmpleado_SeGrabaAlMarcarYAlDesmarcar()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, PedirEmpleado) VALUES (0, 0)")
        Dim f = CargarHastaLaLicencia()
        Ctl(Of CheckBox)(f, "ChkPedirEmpleado").Checked = True
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Configuracion WHERE idEmpresa = 0 AND PedirEmpleado = -1")))
        Ctl(Of CheckBox)(f, "ChkPedirEmpleado").Checked = False
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Configuracion WHERE idEmpresa = 0 AND PedirEmpleado = -1")))
    End Sub

    ' La balanza se graba en su propia clave, la que lee su panel, y deja como estaba la elección de EAN-13.
    <Fact>
    Public Sub Balanza_SeGrabaEnSuClaveSinTocarLaDeEan13()
        Ejecutar("INSERT INTO ConfiguracionBBDD (ByteBalanza) VALUES ('N')", "INSERT INTO variablesBota_visual (variable, valor) VALUES ('EAN13', 'S')")
        Dim f = CargarHastaLaLicencia()
        Ctl(Of CheckBox)(f, "chkBalanza").Checked = True
        Assert.Equal("S", Leer("SELECT ByteBalanza FROM ConfiguracionBBDD"))
        Assert.Equal("S", Leer("SELECT valor FROM variablesBota_visual WHERE variable = 'EAN13'"))
    End Sub

    ' El formato de la balanza se graba al marcarlo en la clave que lee su panel: elegir EAN-13 después de
    ' Code 128 deja una sola fila, la de EAN-13.
    <Fact>
    Public Sub Balanza_ElFormatoSeGrabaEnLaClaveQueSeLee()
        Dim f = CargarHastaLaLicencia()
        Ctl(Of CheckBox)(f, "check_code128").Checked = True
        Ctl(Of CheckBox)(f, "check_ean13").Checked = True
        Assert.Equal("S", Leer("SELECT valor FROM variablesBota_visual WHERE variable = 'EAN13'"))
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM variablesBota_visual")))
    End Sub

    ' Contrato de confidencialidad: el botón abre su pantalla, que muestra el texto guardado; sin texto, arma uno
    ' con el nombre de la empresa.
    <Fact>
    Public Sub Contrato_MuestraElTextoGuardadoOElDeLaEmpresa()
        Ejecutar("INSERT INTO ConfiguracionRegistro (ContratoConfidencial, ContratoImprimir, ContratoEmpresa, ContratoDirNombre) VALUES ('', -1, 'Ferretería Sol', 'Calle Mayor 1')")
        Dim f = Abrir()
        Clic(f, "cmdContratro")
        Dim contrato = Application.OpenForms.OfType(Of frm_ContratoConfi)().Single()
        Assert.Contains("Ferretería Sol", Ctl(Of TextBox)(contrato, "txtContrato").Text)
        Assert.True(Ctl(Of CheckBox)(contrato, "chImprimir").Checked)
        contrato.Close()

        Ejecutar("UPDATE ConfiguracionRegistro SET ContratoConfidencial = 'Texto propio'")
        Clic(f, "cmdContratro")
        contrato = Application.OpenForms.OfType(Of frm_ContratoConfi)().Single()
        Assert.Equal("Texto propio", Ctl(Of TextBox)(contrato, "txtContrato").Text)
        contrato.Close()
    End Sub

    ' Cancelar vuelve a cargar el contrato: el pie con la fecha y la firma sale una sola vez.
    <Fact>
    Public Sub Contrato_AlCancelarElPieNoSeRepite()
        Ejecutar("INSERT INTO ConfiguracionRegistro (ContratoConfidencial, ContratoImprimir) VALUES ('Texto propio', -1)")
        Dim f = Abrir()
        Clic(f, "cmdContratro")
        Dim contrato = Application.OpenForms.OfType(Of frm_ContratoConfi)().Single()
        Clic(contrato, "cmdCancelar")
        Assert.Equal(2, Split(Ctl(Of TextBox)(contrato, "lblPiecontrato").Text, "Firma").Length)
        contrato.Close()
    End Sub

    ' Protección de datos: sin cláusula guardada, la pantalla arma la de por defecto con la razón social.
    <Fact>
    Public Sub ProteccionDatos_SinClausulaArmaLaDeLaEmpresa()
        Ejecutar("INSERT INTO T_ProteccionDatosRGPD (txtContrato, razon_social) VALUES ('', 'Ferretería Sol')")
        Dim f As New frmProteccionDatos(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Assert.Contains("empresa Ferretería Sol emisora", Ctl(Of TextBox)(f, "txtContrato").Text)
    End Sub

    ' Marcar imprimir y aceptar graba la marca (COD_VAR 26), y la pantalla la vuelve a leer marcada.
    <Fact>
    Public Sub ProteccionDatos_AceptarGrabaLaMarcaDeImprimir()
        Ejecutar("INSERT INTO T_ProteccionDatosRGPD (txtContrato, razon_social) VALUES ('Texto propio', 'Ferretería Sol')")
        Dim f As New frmProteccionDatos(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Ctl(Of CheckBox)(f, "chImprimir").Checked = True
        Clic(f, "cmdAceptar")
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM VARIOS WHERE COD_VAR = 26 AND imprimir = -1")))
        Assert.True(Ctl(Of CheckBox)(f, "chImprimir").Checked)
    End Sub

    ' La rectificativa inicial que se muestra es la siguiente a la última emitida, no la primera factura de Otros.
    <Fact>
    Public Sub MostrarConfiguracion_LaRectificativaInicialSigueALaUltima()
        Ejecutar("INSERT INTO BASE_CONTROL_FACT_RECTI (ID_TPV_CONTROL_FACT_RECTI) VALUES (7)")
        Dim f = CargarHastaLaLicencia()
        f.MostrarConfiguracion()
        Assert.Equal("8", Ctl(Of TextBox)(f, "txtNumRectInicial").Text)
    End Sub
End Class
