' Builds an electronic sale document (an invoice, or a ticket when the boleta flag is set) for one
' document number, signs it, submits it and records the outcome. The constructor opens the shared
' connection on MDIPrincipal, makes sure the output folders exist and loads the header through
' DatosFactura. Enviar then picks CrearFactura or CrearTicket. Both builders gather issuer,
' receiver and line items, which also fill this class's totals and identity fields, before Procesa
' saves, signs and sends the XML. ObtenerEmisor must run before Procesa because it sets the
' certificate name, PIN and issuer identification that Procesa uses.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Utilidades
Public Class EnviarFacturaCH

    Dim numero As String
    Dim clave As String = "_08538"
    Dim numeroConsecutivoFactura As String
    Dim consecutivoHacienda As String = "_08579"
    Dim nombreComercialEmisor As String = "_08680"
    Dim emailEmisor As String = "_08785"
    ''' <summary>
    ''' Certificate file name, resolved against Application.StartupPath in Procesa. It is set only
    ''' by ObtenerEmisor and stays Nothing if no issuer row is found.
    ''' </summary>
    Dim p12 As String
    ''' <summary>
    ''' PIN that Procesa passes to both the XAdES signer and the seed signer, loaded together with
    ''' p12.
    ''' </summary>
    Dim dPin As String
    ''' <summary>
    ''' The Total fields are filled only by ObtenerItemsFactura, which only adds to the
    ''' accumulators. Nothing in this class sets them back to zero, so they hold one pass over the
    ''' document's lines.
    ''' </summary>
    Dim TotalServGravados As Decimal
    Dim TotalServExentos As Decimal
    Dim TotalMercanciasGravadas As Decimal
    Dim TotalMercanciasExentas As Decimal
    Dim TotalGravado As Decimal
    Dim TotalExento As Decimal
    Dim TotalVenta As Decimal
    Dim TotalDescuentos As Decimal
    Dim TotalVentaNeta As Decimal
    Dim TotalImpuesto As Decimal
    Dim TotalComprobante As Decimal
    ''' <summary>
    ''' Set by DatosFactura. It decides whether a line total in ObtenerItemsFactura already contains
    ''' the tax.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fechaEmision As DateTime
    Dim situacionComprobante As String = "_07237"
    Dim condicionVenta As String = "_07237"
    Dim plazoCredito As String = ""
    Dim codSucursal As String = "_04886"
    Dim telefonoEmisorCodPais As String = "_04886"
    Dim identificacionEmisor As String = "_08826"
    Dim tipoIdentificacionEmisor As String
    ''' <summary>
    ''' Loaded from the header. It filters the receiver query, and a value above zero makes Procesa
    ''' send receiver identity instead of the no-receiver flag.
    ''' </summary>
    Dim codigoTipoIdReceptor As Integer
    Dim numeroIdReceptor As String = "_07890"
    Dim tipoIdReceptor As String
    ''' <summary>
    ''' Per-year and per-month output folder, computed from Now when the instance is created. Every
    ''' file Procesa writes goes here, even if the month changes before Enviar runs.
    ''' </summary>
    Dim xmlApp As String = Application.StartupPath & "_07001" & Now.Year & "_01426" & Now.Month
    Dim Esboleta As Boolean = False
    ''' <summary>
    ''' Replaces the global MDIPrincipal.BD and Conexion, so other code that uses them afterwards
    ''' shares this new connection.
    ''' </summary>
    Public Sub New(ByVal numero As String, _esboleta As Boolean)
        MDIPrincipal.BD = ConexionBD.AbrirConexionXTipoPrograma(MDIPrincipal.gtipoPrograma)
        MDIPrincipal.Conexion = MDIPrincipal.BD._conexion

        Me.numero = numero
        Esboleta = _esboleta
        ' File.Exists reports False for a folder, so CreateDirectory runs on each construction. It
        ' leaves an existing folder untouched.
        If Not System.IO.File.Exists(Application.StartupPath & "_07022") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "_07022")
        End If
        If Not System.IO.File.Exists(xmlApp) Then
            My.Computer.FileSystem.CreateDirectory(xmlApp)
        End If

        ' Must run before either builder, because fechaEmision, codigoTipoIdReceptor,
        ' ImpuestoIncluido and situacionComprobante come from here.
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Reads only the first header row from the invoice or ticket table chosen by Esboleta. With no
    ''' row, the fields keep their initializers, and fechaEmision stays at the DateTime default.
    ''' </summary>
    Sub DatosFactura()
        Dim tablaDoc As String = "_07041"
        If Esboleta Then tablaDoc = "_07074"
        Dim TipoCambio As Double = 0
        Dim strSQL As String = "_07111" & tablaDoc & "_07140" & numero
        Dim drDatos As DataTableReader = MDIPrincipal.BD.ConsultaBD_DataTableReader(strSQL)
        If drDatos.Read Then
            fechaEmision = IIf(IsDBNull(drDatos("_00379")), Now, drDatos("_00379"))
            codigoTipoIdReceptor = IIf(IsDBNull(drDatos("_07169")), 0, drDatos("_07169"))
            ' Any non-zero flag means tax is included. Unlike the neighbouring columns, this one
            ' has no DBNull check.
            ImpuestoIncluido = IIf(drDatos("_07184") = 0, False, True)
            TipoCambio = IIf(IsDBNull(drDatos("_07217")), 0, drDatos("_07217"))
            If Not IsDBNull(drDatos("_07228")) Then
                ' Code 1 and code 2 each map to their own situation value, and every other
                ' non-null code maps to a third. A null column keeps the field's initial value.
                Select Case drDatos("_07228")
                    Case 1
                        situacionComprobante = "_07237"
                    Case 2
                        situacionComprobante = "_07242"
                    Case Else
                        situacionComprobante = "_07247"
                End Select
            End If
        End If
        drDatos.Close()
    End Sub
    Public Sub Enviar()
        ' The invoice path returns right after CrearFactura, so CrearTicket runs only for boletas.
        If Not Esboleta Then CrearFactura() : Exit Sub
        CrearTicket()
    End Sub

    ''' <summary>
    ''' Has no Try, so failures here reach the caller, whereas CrearTicket only shows them in a
    ''' message box. The unsigned XML is also saved in the startup folder before Procesa writes its
    ''' own copy.
    ''' </summary>
    Public Sub CrearFactura()
        Dim xmlFactura As XmlDocument
        ' ObtenerEmisor must come first: it fills telefonoEmisorCodPais and identificacionEmisor,
        ' which the consecutive number and Hacienda consecutive below depend on.
        Dim emisor As EmisorCH = ObtenerEmisor()
        Dim receptor As ReceptorCH = ObtenerReceptor()
        Dim dataset As DataSet = ObtenerItemsFactura()
        ' Built as in CrearTicket, with the invoice's document type: clave feeds
        ' ConsecutivoHaciendaCR, and fechaEmision was loaded by DatosFactura in the constructor.
        clave = CostaRica.ClaveCR("_04886", "_04886", "_07237", numero)
        numeroConsecutivoFactura = CostaRica.NumeroConsecutivoComprobanteCR(codSucursal, telefonoEmisorCodPais, "_04886", fechaEmision, numero)
        consecutivoHacienda = CostaRica.ConsecutivoHaciendaCR("_07300", fechaEmision.ToString("_07307"), fechaEmision.ToString("_07312"), fechaEmision.ToString("_07317"), identificacionEmisor, clave, "_04886", numeroConsecutivoFactura)

        Dim FacturaElectronicaCH As New FacturaElectronicaCH(clave, consecutivoHacienda, emisor, receptor, condicionVenta, plazoCredito, situacionComprobante, dataset, "_07252", CDec("_07259"), TotalServGravados, TotalServExentos, TotalMercanciasGravadas, TotalMercanciasExentas, TotalGravado, TotalExento,
                                                                  TotalVenta, TotalDescuentos, TotalVentaNeta, TotalImpuesto, TotalComprobante, "_01423", "_07274")
        xmlFactura = FacturaElectronicaCH.CreaXMLFacturaElectronica
        xmlFactura.Save(Application.StartupPath & "_06717" & clave & "_969")

        Procesa(xmlFactura)
    End Sub

    ''' <summary>
    ''' Same sequence as CrearFactura but with the ticket document type. The ticket constructor
    ''' takes no receiver, yet ObtenerReceptor is still called because it sets numeroIdReceptor and
    ''' tipoIdReceptor for Procesa.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim xmlFactura As XmlDocument
            Dim emisor As EmisorCH = ObtenerEmisor()
            ObtenerReceptor()
            Dim dataset As DataSet = ObtenerItemsFactura()
            clave = CostaRica.ClaveCR("_04886", "_04886", "_07295", numero)
            numeroConsecutivoFactura = CostaRica.NumeroConsecutivoComprobanteCR(codSucursal, telefonoEmisorCodPais, "_04886", fechaEmision, numero)
            consecutivoHacienda = CostaRica.ConsecutivoHaciendaCR("_07300", fechaEmision.ToString("_07307"), fechaEmision.ToString("_07312"), fechaEmision.ToString("_07317"), identificacionEmisor, clave, "_04886", numeroConsecutivoFactura)
            Dim t As New TiqueteElectronicoCH(clave, consecutivoHacienda, emisor, condicionVenta, plazoCredito, situacionComprobante, dataset, "_07252", CDec("_07259"), TotalServGravados, TotalServExentos, TotalMercanciasGravadas, TotalMercanciasExentas, TotalGravado, TotalExento,
                                              TotalVenta, TotalDescuentos, TotalVentaNeta, TotalImpuesto, TotalComprobante, "_01423", "_07274")
            xmlFactura = t.CreaXMLFacturaElectronica
            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Pipeline: save the XML, sign it with the issuer certificate, reload the signed copy, wrap it
    ''' with issuer and receiver identity, get a token, send the document, then keep the exchange on
    ''' disk and log a summary in the database. File names share the base path xmlApp plus clave,
    ''' with different suffixes.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As Xml.XmlDocument)
        Dim idFilePath As String = xmlApp & "_06717"
        xmlFactura.Save(idFilePath & clave & "_969")
        ' The second write to the same path overwrites the first with a UTF-8 writer created
        ' without a byte-order mark, so the final file has no BOM.
        Dim writer As XmlTextWriter = New XmlTextWriter(idFilePath & clave & "_969", New UTF8Encoding(False))
        xmlFactura.WriteTo(writer)
        writer.Close()
        xmlFactura = Nothing
        Dim pfx As String = Application.StartupPath & "_06717" & p12

        Dim firmaCR As FirmaCH = New FirmaCH()
        ' The signer receives the base path without a suffix. The signed result is then read from
        ' that base path with its own suffix, so the two must agree.
        firmaCR.FirmaXML_Xades(idFilePath & clave, pfx, False, dPin)

        Dim xmlFirmadoFD As XmlDocument = New XmlDocument()
        xmlFirmadoFD.Load(idFilePath & clave & "_990")
        Dim emisorJS As EmisorCHJS = New EmisorCHJS
        With emisorJS
            .numeroIdentificacion = identificacionEmisor
            .TipoIdentificacion = tipoIdentificacionEmisor
        End With

        Dim receptorJS As ReceptorCHJS = New ReceptorCHJS
        ' A receiver type above zero sends its number and type. Otherwise only sinReceptor is set
        ' on the freshly created object.
        If codigoTipoIdReceptor > 0 Then
            receptorJS = New ReceptorCHJS
            With receptorJS
                .numeroIdentificacion = numeroIdReceptor
                .TipoIdentificacion = tipoIdReceptor
            End With

        Else
            receptorJS.sinReceptor = True
        End If

        Dim reciboFE As New RecepcionCH()
        reciboFE.emisor = emisorJS
        reciboFE.receptor = receptorJS
        ' The reception's clave property receives consecutivoHacienda, not the field named clave.
        reciboFE.clave = consecutivoHacienda
        reciboFE.fecha = fechaEmision.ToString("_05273")

        ' The signed XML travels as a Base64 string of its OuterXml.
        reciboFE.comprobanteXml = Funciones.EncodeStrToBase64(xmlFirmadoFD.OuterXml)

        xmlFirmadoFD = Nothing

        Dim token As String = ""
        ' getToken shows the error and rethrows, so a token failure stops Procesa before anything
        ' is sent.
        token = getToken()
        Dim firmaSemilla As New FirmarSemillaCH()

        Dim firma As String = firmaSemilla.FirmarSemilla(token, pfx, False, dPin)

        firmaSemilla.EnviarSemilla(firma)
        Dim accessSeed As String = firmaSemilla.accessSeed

        'envio Documento
        Dim envioXMLCH As New ComunicacionCH()

        ' Sends the reception with the same token that was used for the seed signature. The
        ' request and response JSON are read back from the communication object afterwards.
        envioXMLCH.EnvioDatos(token, reciboFE)

        Dim JsonEnvio As String = ""
        JsonEnvio = envioXMLCH.jsonEnvio

        Dim JsonRespuesta As String = ""
        JsonRespuesta = envioXMLCH.jsonRespuesta

        Dim sw As StreamWriter

        sw = New StreamWriter(idFilePath & clave & "_07322")
        sw.Write(JsonEnvio)
        sw.Close()

        sw = New StreamWriter(idFilePath & clave & "_07357")
        sw.Write(JsonRespuesta)
        sw.Close()

        ' When the service returned an XML response it is saved. Otherwise an empty file with
        ' another suffix records that none came back.
        If Not IsNothing(envioXMLCH.xmlRespuesta) Then
            envioXMLCH.xmlRespuesta.Save(idFilePath & clave & "_07400")
        Else
            sw = New StreamWriter(idFilePath & clave & "_07425")
            sw.Write("")
            sw.Close()
        End If


        ' Summary text holding the folder, key, Hacienda consecutive and service message, with the
        ' same separator after each part. It is stored by the update below.
        Dim Detalle_proceso As String = "_07476"
        Detalle_proceso += "_07497" & idFilePath & "_07512"
        Detalle_proceso += "_07515" & clave & "_07512"
        Detalle_proceso += "_07530" & consecutivoHacienda & "_07512"
        Detalle_proceso += "_06818" & envioXMLCH.mensajeRespuesta & "_07512"

        Dim sentencia As String = "_07561" & numero

        ' The update statement ends with the document number, which ties the log entry to this
        ' document.
        MDIPrincipal.BD.Update_BD_Local("_06869", Detalle_proceso, "", False, sentencia, False, "", "", "", -1L)

    End Sub


    ''' <summary>
    ''' Any failure to get the seed or token is shown to the user and then rethrown unchanged.
    ''' </summary>
    Public Function getToken() As String

        Try
            Dim tokenHacienda As TokenHaciendaCH = New TokenHaciendaCH
            tokenHacienda.ObtenerSemilla()
            Return tokenHacienda.accessToken
        Catch ex As Exception
            Dim resultado As MsgBoxResult = MsgBox(ex.Message)
            Throw

        End Try


    End Function

    ''' <summary>
    ''' Reads the first issuer row and builds the issuer object from it, turning each null column
    ''' into "". With no row it returns Nothing and leaves the identity, p12 and dPin fields
    ''' unchanged.
    ''' </summary>
    Private Function ObtenerEmisor() As EmisorCH
        Dim xmlEmisorObj As EmisorCH = Nothing
        Dim strSQL As String = "_07590"
        Dim drDatos As DataTableReader = MDIPrincipal.BD.ConsultaBD_DataTableReader(strSQL)
        If drDatos.Read Then
            xmlEmisorObj = New EmisorCH(IIf(IsDBNull(drDatos("_07643")), "", drDatos("_07643")),
                                             IIf(IsDBNull(drDatos("_07656")), "", drDatos("_07656")),
                                             IIf(IsDBNull(drDatos("_07669")), "", drDatos("_07669")),
                                             IIf(IsDBNull(drDatos("_04193")), "", drDatos("_04193")),
                                             IIf(IsDBNull(drDatos("_04233")), "", drDatos("_04233")),
                                             IIf(IsDBNull(drDatos("_04212")), "", drDatos("_04212")),
                                             IIf(IsDBNull(drDatos("_07686")), "", drDatos("_07686")),
                                             IIf(IsDBNull(drDatos("_07695")), "", drDatos("_07695")),
                                             IIf(IsDBNull(drDatos("_07710")), "", drDatos("_07710")),
                                             IIf(IsDBNull(drDatos("_07727")), "", drDatos("_07727")))
            ' These reuse columns already passed to EmisorCH, keeping copies for the key
            ' computation and for Procesa.
            telefonoEmisorCodPais = IIf(IsDBNull(drDatos("_04193")), "", drDatos("_04193"))
            identificacionEmisor = IIf(IsDBNull(drDatos("_07669")), "", drDatos("_07669"))
            tipoIdentificacionEmisor = IIf(IsDBNull(drDatos("_07656")), "", drDatos("_07656"))
            nombreComercialEmisor = IIf(IsDBNull(drDatos("_06947")), "", drDatos("_06947"))
            emailEmisor = IIf(IsDBNull(drDatos("_06978")), "", drDatos("_06978"))
            p12 = IIf(IsDBNull(drDatos("_07738")), "", drDatos("_07738"))
            dPin = IIf(IsDBNull(drDatos("_07773")), "", drDatos("_07773"))

        End If
        drDatos.Close()
        Return xmlEmisorObj
    End Function

    ''' <summary>
    ''' Looks up the receiver with a query built from codigoTipoIdReceptor. When no row matches, a
    ''' fixed default receiver is returned, and numeroIdReceptor and tipoIdReceptor keep their
    ''' earlier values.
    ''' </summary>
    Private Function ObtenerReceptor() As ReceptorCH
        Dim xmlReceptorObj As ReceptorCH = Nothing
        Dim strSQL As String = "_07806" & codigoTipoIdReceptor
        Dim drDatos As DataTableReader = MDIPrincipal.BD.ConsultaBD_DataTableReader(strSQL)
        If drDatos.Read Then
            numeroIdReceptor = IIf(IsDBNull(drDatos("_07883")), "_07890", drDatos("_07883"))
            tipoIdReceptor = "_07237"
            ' An empty identification falls back to the same default as a null one.
            If numeroIdReceptor.Length < 1 Then numeroIdReceptor = "_07890"
            ' The name joins two columns with a separator, and Trim removes the edge spaces left
            ' when either column is null.
            Dim nb As String = IIf(IsDBNull(drDatos("_07643")), "", drDatos("_07643")) & "_07911" & IIf(IsDBNull(drDatos("_07914")), "", drDatos("_07914"))
            xmlReceptorObj = New ReceptorCH(nb.Trim, tipoIdReceptor, numeroIdReceptor, "_07300", IIf(IsDBNull(drDatos("_07933")), "_07952", drDatos("_07933")), IIf(IsDBNull(drDatos("_07969")), "_07980", drDatos("_07969")))
        Else
            xmlReceptorObj = New ReceptorCH("_07999", "_07242", "_07890", "_07300", "_07952", "_07980")
        End If
        drDatos.Close()
        Return xmlReceptorObj
    End Function


    ''' <summary>
    ''' Builds a one-table DataSet with one row per document line, numbered from 1. The same loop
    ''' adds each line into the class totals.
    ''' </summary>
    Private Function ObtenerItemsFactura() As DataSet
        Dim dataSet As New DataSet
        Dim tablaDoc As String = "_08032"
        If Esboleta Then tablaDoc = "_08063"
        Dim dataTable As DataTable = dataSet.Tables.Add("_04481")
        Dim Column1 As DataColumn = dataTable.Columns.Add("_04530")
        Dim Column2 As DataColumn = dataTable.Columns.Add("_04589")
        Dim Column4 As DataColumn = dataTable.Columns.Add("_04635")
        Dim Column5 As DataColumn = dataTable.Columns.Add("_04781")
        Dim Column15 As DataColumn = dataTable.Columns.Add("_04691")
        Dim Column17 As DataColumn = dataTable.Columns.Add("_04733")
        Dim Column3 As DataColumn = dataTable.Columns.Add("_04813")
        Dim Column6 As DataColumn = dataTable.Columns.Add("_04863")
        Dim Column7 As DataColumn = dataTable.Columns.Add("_05778")
        Dim Column8 As DataColumn = dataTable.Columns.Add("_05877")

        Dim Column10 As DataColumn = dataTable.Columns.Add("_05935")
        Dim Column11 As DataColumn = dataTable.Columns.Add("_05971")
        Dim Column13 As DataColumn = dataTable.Columns.Add("_06028")
        Dim Column14 As DataColumn = dataTable.Columns.Add("_06070")
        Dim Column16 As DataColumn = dataTable.Columns.Add("_06130")

        Dim I As Integer = 1
        Dim strSQL As String = "_07111" & tablaDoc & "_08098" & numero

        Dim drDatos As DataTableReader = MDIPrincipal.BD.ConsultaBD_DataTableReader(strSQL)
        While drDatos.Read
            Dim dataRow As DataRow = dataTable.NewRow
            dataRow("_04530") = I
            dataRow("_04589") = ObtenerTipoProducto(drDatos("_08137"))
            dataRow("_04635") = drDatos("_08137")
            dataRow("_04781") = drDatos("_08150")
            dataRow("_04691") = "_08167"
            dataRow("_04733") = drDatos("_08176")
            dataRow("_04813") = drDatos("_08193")
            dataRow("_04863") = drDatos("_08193") * drDatos("_08150")
            dataRow("_05778") = drDatos("_08216")
            dataRow("_05877") = "_08235"
            dataRow("_05935") = (drDatos("_08193") * drDatos("_08150")) - drDatos("_08276")
            dataRow("_05971") = ObtenerCodigoImpuesto(drDatos("_08137"))
            dataRow("_06028") = drDatos("_08295")
            dataRow("_06070") = drDatos("_08320")
            ' With tax included the total is the product alone. Otherwise the tax column is added:
            ' a product of 1000 with tax 130 gives 1000 or 1130.
            dataRow("_06130") = IIf(ImpuestoIncluido, drDatos("_08193") * drDatos("_08150"), (drDatos("_08193") * drDatos("_08150") + drDatos("_08320")))
            ' A fixed literal in one column marks a line as a service. A positive value in another
            ' column marks it as taxed, so the amount goes into one of the four accumulators.
            If drDatos("_08337") = "_08358" Then
                If drDatos("_08361") > 0 Then TotalServGravados += drDatos("_08386") Else TotalServExentos += drDatos("_08386")
            Else
                If drDatos("_08361") > 0 Then TotalMercanciasGravadas += drDatos("_08386") Else TotalMercanciasExentas += drDatos("_08386")
            End If
            TotalDescuentos += drDatos("_08216")
            TotalImpuesto += drDatos("_08320")
            dataTable.Rows.Add(dataRow)
            I += 1
        End While
        drDatos.Close()

        ' Example: services taxed 500, goods taxed 300, exempt 200 give TotalGravado 800 and
        ' TotalVenta 1000. With discounts of 50 TotalVentaNeta is 950, and with tax of 104
        ' TotalComprobante is 1054.
        TotalGravado = TotalServGravados + TotalMercanciasGravadas
        TotalExento = TotalMercanciasExentas + TotalServExentos
        TotalVenta = TotalGravado + TotalExento
        TotalVentaNeta = TotalVenta - TotalDescuentos
        TotalComprobante = TotalVentaNeta + TotalImpuesto

        Return dataSet
    End Function


    ''' <summary>
    ''' Looks up the product and returns its type code cut to at most two characters, falling back
    ''' to a default when there is no row or the column is null.
    ''' </summary>
    Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim valor As String = "_07295"
        Dim strSQL = "_08399" & cod
        Dim drDatos As DataTableReader = MDIPrincipal.BD.ConsultaBD_DataTableReader(strSQL)
        If drDatos.Read Then
            valor = IIf(IsDBNull(drDatos("_08512")), "_07295", drDatos("_08512"))
        End If
        drDatos.Close()
        If valor.Length > 2 Then valor = valor.Substring(0, 2)
        Return valor
    End Function

    ''' <summary>
    ''' Same product query as ObtenerTipoProducto, but it reads the tax-code column, again cut to
    ''' two characters and with its own default.
    ''' </summary>
    Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim valor As String = "_07237"
        Dim strSQL = "_08399" & cod
        Dim drDatos As DataTableReader = MDIPrincipal.BD.ConsultaBD_DataTableReader(strSQL)
        If drDatos.Read Then
            valor = IIf(IsDBNull(drDatos("_08525")), "_07237", drDatos("_08525"))
        End If
        drDatos.Close()
        If valor.Length > 2 Then valor = valor.Substring(0, 2)
        Return valor
    End Function
End Class
