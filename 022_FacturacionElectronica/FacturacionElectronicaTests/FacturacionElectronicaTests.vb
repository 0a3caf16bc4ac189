' Builds invoices and tickets of several kinds from fixed data and checks the XML they produce,
' signs them, and drives sending and status lookups against the local ServicioHacienda server.
' Each test reads the XML back through XDocument and finds elements by local name only, so
' namespaces never affect the lookups. The shared helpers feed each other: Lineas supplies the one
' detail row, Factura turns it into a FacturaElectronicaCR, Firmar writes that invoice into
' carpeta and signs it with the file from Certificado, and FirmaValida verifies the result. The
' files live in carpeta, which comes from PruebaConBaseDatos. Each signer gets its own file-name
' prefix there, so the signers never read each other's output.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports FacturacionElectronica

Public Class FacturacionElectronicaTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' Twenty characters that getConsecutivo must rebuild from its four parts in the first test.
    ''' </summary>
    Private Const CONSECUTIVO As String = "00100001010000000045"
    ''' <summary>
    ''' Built once for the class. Every document below carries this key, so tests can compare the
    ''' Clave element against it directly.
    ''' </summary>
    Private Shared ReadOnly CLAVE As String = C_Factura.getClave("506", "15", "12", "26", "003101123456", CONSECUTIVO, "1", "12345678")

    <Fact>
    Public Sub LaClaveYElConsecutivoSeArmanConSusPartes()
        ' The last part is left-padded with zeros to ten digits. So "001" + "00001" + "01" +
        ' "0000000045" gives 3 + 5 + 2 + 10 = 20 characters.
        Assert.Equal(CONSECUTIVO, C_Factura.getConsecutivo("001", "00001", "01", "45"))
        ' The key is the plain concatenation of its parts in argument order: 3 + 6 + 12 + 20 + 1 +
        ' 8 = 50 characters.
        Assert.Equal("506151226003101123456" & CONSECUTIVO & "112345678", CLAVE)
        ' The month is passed as "1" but still appears as "01" after "50615". This shows that a
        ' one-digit part is padded to two digits.
        Assert.StartsWith("5061501", C_Factura.getClave("506", "15", "1", "26", "003101123456", CONSECUTIVO, "1", "12345678"))
        ' El dígito de control módulo 11 (el módulo no es público).
        Assert.Equal("123456785", GetType(C_Factura).Assembly.GetType("A.ModIdentificadores").GetMethod("ObtenerConDigitoVerificador").Invoke(Nothing, {"12345678"}))
        ' A first part with only two characters must make getClave throw rather than produce a
        ' shorter key.
        Assert.ThrowsAny(Of Exception)(Function() C_Factura.getClave("50", "15", "12", "26", "003101123456", CONSECUTIVO, "1", "12345678"))
    End Sub

    <Fact>
    Public Sub LaFacturaYElTiqueteLlevanLaClaveLasLineasYLosTotales()
        Dim fe = XDocument.Parse(Factura().OuterXml)
        Assert.Equal("https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica", fe.Root.Name.NamespaceName)
        Assert.Equal(CLAVE, Valor(fe, "Clave"))
        Assert.Equal("Café", Valor(fe, "Detalle"))
        ' The "3000.5" amount from the detail row comes out with five decimals.
        Assert.Equal("3000.50000", Valor(fe, "MontoTotal"))
        ' The only row has MontoDescuento "0", and the invoice then contains no Descuento element.
        Assert.Empty(fe.Descendants().Where(Function(e) e.Name.LocalName = "Descuento"))
        ' The constructor's final 3390.57 total is written with five decimals, just like the line
        ' amounts.
        Assert.Equal("3390.57000", Valor(fe, "TotalComprobante"))

        ' Same amounts as Factura, but the ticket takes no receptor, so the detail DataSet follows
        ' the emisor and its three codes directly.
        Dim tiquete = XDocument.Parse(New TiqueteElectronicoCR(CONSECUTIVO, CLAVE, Emisor(), "01", "", "01", Lineas(), "CRC", 1D,
            0D, 0D, 3000.5D, 0D, 3000.5D, 0D, 3000.5D, 0D, 3000.5D, 390.07D, 3390.57D, "", "").CreaXMLFacturaElectronica().OuterXml)
        Assert.Equal("TiqueteElectronico", tiquete.Root.Name.LocalName)
        Assert.Equal(CLAVE, Valor(tiquete, "Clave"))
        ' Lineas holds exactly one row, so exactly one LineaDetalle element is expected.
        Assert.Equal("1", tiquete.Descendants().Where(Function(e) e.Name.LocalName = "LineaDetalle").Count().ToString())
        ' The tax Codigo inside the first Impuesto element must carry the row's CodigoImpuesto
        ' value, "01".
        Assert.Equal("01", tiquete.Descendants().First(Function(e) e.Name.LocalName = "Impuesto").Elements().First(Function(e) e.Name.LocalName = "Codigo").Value)
    End Sub

    <Fact>
    Public Sub LaFacturaConComaDecimalLlevaElDescuentoYElTipoDeCambioConPunto()
        Dim cultura = System.Threading.Thread.CurrentThread.CurrentCulture
        ' es-ES formats and parses numbers with a decimal comma. The test checks that the output
        ' still uses a point.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("es-ES")
        Try
            Dim detalle = Lineas()
            ' The discount is stored as a string in comma form, so the code has to read it as 0.5
            ' under the current culture.
            detalle.Tables(0).Rows(0)("MontoDescuento") = "0,5"
            Dim fe = XDocument.Parse(Factura(detalle, 540.25D).OuterXml)
            ' The comma input "0,5" must come out as "0.50000": point separator, five decimals.
            Assert.Equal("0.50000", Valor(fe, "MontoDescuento"))
            ' The exchange rate keeps its own two decimals, 540.25, rather than the five used for
            ' amounts.
            Assert.Equal("540.25", Valor(fe, "TipoCambio"))
        Finally
            ' Restored even when an assertion fails, so later tests on the same thread do not run
            ' under es-ES.
            System.Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    <Fact>
    Public Sub LaFirmaCubreElDocumento()
        Dim firmado = Firmar()
        Assert.True(FirmaValida(firmado))
        ' Changing one text node must break the signature, which shows that the signed reference
        ' covers the document content.
        firmado.GetElementsByTagName("Clave")(0).InnerText = "otra"
        Assert.False(FirmaValida(firmado))

        ' FirmaEC envuelve el documento en la firma.
        Dim ruta As String = Path.Combine(carpeta, "E")
        ' The prefix is part of the file name, not a folder. The input becomes "EDocumento.xml"
        ' inside carpeta.
        File.WriteAllText(ruta & "Documento.xml", Factura().OuterXml)
        Call New FirmaEC().FirmaXML_Xades(ruta, Certificado(), False, "1234")
        Dim envuelto As New XmlDocument()
        envuelto.Load(ruta & "DocumentoFirmado.xml")
        ' FirmaEC writes the document inside the signature, so the root of its output is Signature
        ' itself.
        Assert.Equal("Signature", envuelto.DocumentElement.LocalName)
        Assert.True(FirmaValida(envuelto))
    End Sub

    <Fact>
    Public Sub ElTiqueteCHDeclaraXsiYLlevaElCorreoYLosImportesConTresDecimales()
        Dim detalle As New DataTable("Detalle")
        For Each columna In {"CodigoDetalle", "CodigoTipo", "Codigo", "Cantidad_NoDecimal_14", "UnidadMedida", "Detalle", "PrecioUnitario", "MontoTotal",
                             "Descuento", "Descripcion_Descuento", "SubTotal", "tmp_IVA", "TarifaIVA", "MontoIVA", "Total"}
            detalle.Columns.Add(columna)
        Next
        ' Fifteen values in the same order as the column names above. PrecioUnitario is "1500".
        detalle.Rows.Add("1", "04", "7", "2", "Unid", "Café", "1500", "3000", "0", "", "3000", "01", "13", "390", "3390")
        Dim ds As New DataSet()
        ds.Tables.Add(detalle)
        Dim tiquete = XDocument.Parse(New TiqueteElectronicoCH(CONSECUTIVO, CLAVE, New EmisorCH("Tienda", "02", "3101123456", "Centro", "Sur", "Este", "Venta", "506", 22223333, "tienda@example.com"),
            "01", "", "01", ds, "CRC", 1D, 0D, 0D, 3000D, 0D, 3000D, 0D, 3000D, 0D, 3000D, 390D, 3390D, "", "").CreaXMLFacturaElectronica().OuterXml)
        ' The CH ticket must declare the xsi namespace through its schemaLocation attribute on the
        ' root.
        Assert.NotNull(tiquete.Root.Attribute(XNamespace.Get("http://www.w3.org/2001/XMLSchema-instance") + "schemaLocation"))
        Assert.Equal("tienda@example.com", Valor(tiquete, "CorreoElectronico"))
        ' "1500" from the row must come out with three decimals, not five.
        Assert.Equal("1500.000", Valor(tiquete, "PrecioUnitario"))
    End Sub

    <Fact>
    Public Sub ElTiqueteECLlevaLaUbicacionYElTelefonoDelEmisorYEnCadaLineaSuNumeroTipoDetalleYTarifa()
        Dim detalle As New DataTable("Detalle")
        For Each columna In {"NumeroLinea", "Codigo", "TipoCodigoComercial", "Cantidad", "Detalle", "PrecioUnitario", "MontoTotal", "MontoDescuento", "SubTotal",
                             "CodigoImpuesto", "CodigoTarifa", "TarifaImpuesto", "MontoImpuesto", "MontoTotalLinea"}
            detalle.Columns.Add(columna)
        Next
        detalle.Rows.Add("1", "7", "04", "2", "Café", "1500", "3000", "0", "3000", "01", "08", "13", "390", "3390")
        Dim ds As New DataSet()
        ds.Tables.Add(detalle)
        ' EmisorEC has no constructor, so its fields are set with an object initializer. Only the
        ' fields shown are filled in.
        Dim tiquete = XDocument.Parse(New TiqueteElectronicoEC(CONSECUTIVO, CLAVE, New EmisorEC With {.Nombre = "Tienda", .Identificacion_Numero = "3101123456", .serie = "001", .Ubicacion_Direccion = "Centro", .Telefono_Numero = "22223333"},
            "01", "", "01", ds, "USD", 1D, 0D, 0D, 3000D, 0D, 3000D, 0D, 3000D, 0D, 3000D, 390D, 3390D, "", "").CreaXMLFacturaElectronica().OuterXml)
        ' The emisor's Ubicacion_Direccion and Telefono_Numero must come out in the Ubicacion and
        ' Telefono elements.
        Assert.Equal({"Centro", "22223333"}, {Valor(tiquete, "Ubicacion"), Valor(tiquete, "Telefono")})
        Dim linea = tiquete.Descendants().Single(Function(e) e.Name.LocalName = "Linea")
        Dim campo = Function(nombre As String) linea.Descendants().First(Function(e) e.Name.LocalName = nombre).Value
        ' The TipoCodigoComercial column comes out as a TipoCodigo element. CodigoTarifa keeps the
        ' row's "08".
        Assert.Equal({"7", "1", "04", "Café", "08"}, {campo("Codigo"), campo("NumeroLinea"), campo("TipoCodigo"), campo("Detalle"), campo("CodigoTarifa")})
    End Sub

    <Fact>
    Public Sub ElComprobanteFirmadoSeEnviaYSuEstadoSeConsulta()
        ' The server is started first and stopped in Finally, so a failing assertion does not
        ' leave it running for other tests.
        Dim servidor = ServicioHacienda.Iniciar("http://127.0.0.1:8768/hacienda/")
        Try
            Dim token As New TokenHaciendaCH()
            token.GetTokenHacienda("usuario", "clave")
            Dim envio As New Comunicacion()
            envio.EnvioDatos(token.accessToken, New RecepcionEC With {.clave = CLAVE, .fecha = "2026-12-15T08:00:00",
                .emisor = New EmisorECJS With {.TipoIdentificacion = "02", .numeroIdentificacion = "3101123456"},
                .receptor = New ReceptorECJS With {.sinReceptor = True}, .comprobanteXml = FuncionesCH.EncodeStrToBase64(Firmar().OuterXml)})
            ' The send response carries no ind-estado, so Leer falls back to the HTTP status code
            ' plus reason phrase.
            Assert.Equal("202 Accepted", envio.mensajeRespuesta)
            ' jsonEnvio keeps the serialized RecepcionEC, so the test can check that the receptor
            ' flag was sent.
            Assert.Contains("""sinReceptor"":true", envio.jsonEnvio)

            Dim consulta As New Comunicacion()
            consulta.ConsultaEstatus(token.accessToken, CLAVE)
            ' Here the response does carry ind-estado, and its value replaces the status text.
            Assert.Equal("aceptado", consulta.mensajeRespuesta)
            ' xmlRespuesta is decoded from the respuesta-xml field and must echo the queried key.
            Assert.Equal(CLAVE, consulta.xmlRespuesta.SelectSingleNode("//Clave").InnerText)

            ' An empty password must make the token request throw, and the next line expects the
            ' earlier token to be cleared to "".
            Assert.ThrowsAny(Of Exception)(Sub() token.GetTokenHacienda("usuario", ""))
            Assert.Equal("", token.accessToken)
        Finally
            servidor.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LaFacturaCHLlevaLosImportesYLosDatosDeSusCampos()
        Dim detalle As New DataTable("Lineas de detalle")
        For Each columna In {"NumeroLinea", "Codigo_Tipo", "Codigo_Numero", "Cantidad", "UnidadMedida", "Detalle", "PrecioUnitario", "MontoTotal"}
            detalle.Columns.Add(columna)
        Next
        detalle.Rows.Add("1", "04", "7", "2", "Unid", "Café", "1500", "3000")
        Dim ds As New DataSet()
        ds.Tables.Add(detalle)
        Dim fe = XDocument.Parse(New FacturaElectronicaCH(CONSECUTIVO, CLAVE, New EmisorCH("Tienda", "02", "3101123456", "Centro", "Sur", "Este", "Venta", "506", 22223333, ""),
            New ReceptorCH("Cliente", "01", "101110111", "506", "88887777", ""), "01", "", "01", ds, "CRC", 1D,
            100D, 20D, 50D, 0D, 150D, 20D, 170D, 10D, 160D, 19D, 179D, "", "").CreaXMLFacturaElectronica().OuterXml)
        Assert.Equal("||||100||||", Valor(fe, "TotalServGravados"))
        Assert.Equal("||||20||||", Valor(fe, "TotalServExentos"))
        Assert.Equal("||||150||||", Valor(fe, "TotalGravado"))
        Assert.Equal("||||1500||||", Valor(fe, "PrecioUnitario"))
        ' Valor finds the first TipoIdentificacion in document order, which belongs to the emisor.
        ' The receptor's one has to be looked up inside Receptor.
        Assert.Equal({"02", "22223333", "01"}, {Valor(fe, "TipoIdentificacion"), Valor(fe, "Telefono"),
            fe.Descendants().First(Function(e) e.Name.LocalName = "Receptor").Elements().First(Function(e) e.Name.LocalName = "TipoIdentificacion").Value})
    End Sub

    <Fact>
    Public Sub LaSemillaFirmadaDaElToken()
        Dim semilla As New TokenHaciendaCH()
        semilla.ObtenerSemilla()
        Dim firma As New FirmarSemillaCH()
        ' A wrong pin makes FirmarSemilla return "" instead of throwing.
        Assert.Equal("", firma.FirmarSemilla(semilla.accessToken, Certificado(), False, "otro pin"))
        ' ObtenerSemilla leaves the seed in accessToken. The seed signed with the right pin is
        ' then sent, and accessSeed must come back non-empty.
        firma.EnviarSemilla(firma.FirmarSemilla(semilla.accessToken, Certificado(), False, "1234"))
        Assert.NotEqual("", firma.accessSeed)
    End Sub

    Private Shared Function Valor(documento As XDocument, nombre As String) As String
        ' Takes the first match in document order and throws if there is none, so a missing
        ' element fails the test.
        Return documento.Descendants().First(Function(e) e.Name.LocalName = nombre).Value
    End Function

    Private Shared Function Emisor() As EmisorCR
        ' The middle strings fill, in order, provincia, canton, distrito, barrio and otras senas.
        ' After them come the phone country code and number, then the email.
        Return New EmisorCR("Tienda", "02", "3101123456", "1", "01", "01", "01", "Centro", "506", "22223333", "tienda@example.com")
    End Function

    ''' <summary>Una línea de venta con las columnas que leen la factura y el tiquete.</summary>
    Private Shared Function Lineas() As DataSet
        Dim tabla As New DataTable("DetalleServicio")
        For Each columna In {"NumeroLinea", "CodigoCABYS", "TipoCodigoComercial", "CodigoComercial", "Codigo", "UnidadMedida", "UnidadMedidaComercial",
                             "NaturalezaDesc", "NaturalezaDescuento", "CodigoImpuesto", "CodigoTarifa", "Tarifa", "Cantidad", "Detalle", "PrecioUnitario",
                             "MontoTotal", "MontoDescuento", "SubTotal", "BaseImponible", "MontoImpuesto", "Monto", "ImpuestoNeto", "MontoTotalLinea"}
            tabla.Columns.Add(columna)
        Next
        ' The amounts are consistent: 2 × 1500.25 = 3000.5, and 13% of 3000.5 = 390.065, stored as
        ' 390.07. So the line total is 3000.5 + 390.07 = 3390.57.
        tabla.Rows.Add("1", "2345", "04", "7", "7", "Unid", "Unid", "", "", "01", "08", "13", "2", "Café", "1500.25",
                       "3000.5", "0", "3000.5", "3000.5", "390.07", "390.07", "390.07", "3390.57")
        Dim ds As New DataSet()
        ds.Tables.Add(tabla)
        Return ds
    End Function

    Private Shared Function Factura(Optional detalle As DataSet = Nothing, Optional tipoCambio As Decimal = 1D) As XmlDocument
        ' A fresh Lineas DataSet is built for each call, so a test that edits its own copy does
        ' not change the invoice in other tests. The fixed totals match the row in Lineas.
        Return New FacturaElectronicaCR(CONSECUTIVO, CLAVE, Emisor(), New ReceptorCR("Cliente", "01", "101110111", "506", "88887777", ""), "01", "", "01", If(detalle, Lineas()),
            "CRC", tipoCambio, 0D, 0D, 3000.5D, 0D, 3000.5D, 0D, 3000.5D, 0D, 3000.5D, 390.07D, 3390.57D, "DGT-R-48-2016", "07-10-2016").CreaXMLFacturaElectronica()
    End Function

    ''' <summary>La factura, guardada como documento.xml, firmada por FirmaCH con el certificado del archivo y leída como la lee EnviarFacturaCR.</summary>
    Private Function Firmar() As XmlDocument
        ' The "F" prefix keeps this signer's files apart from FirmaEC's "E" files in the same
        ' folder.
        Dim ruta As String = Path.Combine(carpeta, "F")
        File.WriteAllText(ruta & "documento.xml", Factura().OuterXml)
        ' FirmaCH reads prefix + "documento.xml" and writes prefix + "documentoFirmadoXades.xml",
        ' which is loaded next.
        Call New FirmaCH().FirmaXML_Xades(ruta, Certificado(), False, "1234")
        Dim firmado As New XmlDocument()
        firmado.Load(ruta & "documentoFirmadoXades.xml")
        Return firmado
    End Function

    Private Shared Function FirmaValida(documento As XmlDocument) As Boolean
        Dim firma As New SignedXml(documento)
        ' Verifies the first Signature element in the XMLDSig namespace, wherever it sits, so it
        ' handles both the enveloped and the enveloping output.
        firma.LoadXml(CType(documento.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)(0), XmlElement))
        ' Without an explicit key, CheckSignature uses the key found in the signature's own
        ' KeyInfo.
        Return firma.CheckSignature()
    End Function

    ''' <summary>Un certificado de prueba con su clave, en un .p12 con el pin 1234.</summary>
    Private Function Certificado() As String
        Dim ruta As String = Path.Combine(carpeta, "prueba.p12")
        ' Once created, the file is reused by every later call and test that uses the same
        ' carpeta.
        If File.Exists(ruta) Then Return ruta
        Dim clave As New RSACryptoServiceProvider(2048)
        Dim constructor As New Mono.Security.X509.X509CertificateBuilder(3) With {.SerialNumber = {1, 2, 3}, .IssuerName = "CN=Prueba", .SubjectName = "CN=Prueba",
            .NotBefore = Date.Now.AddDays(-1), .NotAfter = Date.Now.AddDays(1), .SubjectPublicKey = clave, .Hash = "SHA256"}
        Dim p12 As New Mono.Security.X509.PKCS12() With {.Password = "1234"}
        p12.AddCertificate(New Mono.Security.X509.X509Certificate(constructor.Sign(clave)))
        ' The private key goes into the .p12 as well, because the signers need it to sign with pin
        ' "1234".
        p12.AddPkcs8ShroudedKeyBag(clave)
        File.WriteAllBytes(ruta, p12.GetBytes())
        Return ruta
    End Function
End Class
