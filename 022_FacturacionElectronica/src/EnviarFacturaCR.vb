' Builds an electronic invoice or ticket for one stored sale, signs it, sends it and records the
' outcome. The constructor opens the database connection, prepares the output folders and calls
' DatosFactura to load the sale header, after which Enviar picks CrearFactura or CrearTicket by
' the esboleta flag. Both read the issuer, the receiver and the detail lines, with getDetFactura
' also summing the totals kept in fields, then derive the consecutive number, security code and
' key, build the XML and pass it to Procesa. Procesa saves and signs the XML, gets a token, posts
' it through Comunicacion, writes the request and reply to files and updates the sale row.
Imports System.Xml
Imports System.IO
Imports Utilidades
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Windows.Forms
Public Class EnviarFacturaCR

    ''' <summary>
    ''' Sale number used to look up the header and detail rows and to build the consecutive and the
    ''' security code.
    ''' </summary>
    Private numero As String

    ''' <summary>
    ''' Preset in the constructor but overwritten in CrearFactura or CrearTicket; it also becomes
    ''' the base name of every file that Procesa writes.
    ''' </summary>
    Private consecutivo As String
    Private codigoSeguridad As String
    Private clave As String
    ''' <summary>
    ''' Usuario and PwrMh are preset in the constructor and replaced in getEmisor when the issuer
    ''' row exists; getToken sends them.
    ''' </summary>
    Private Usuario As String
    Private PwrMh As String
    ''' <summary>
    ''' Certificado and PinCertificado are only filled by getEmisor, so Procesa needs getEmisor to
    ''' have run first to locate and open the certificate.
    ''' </summary>
    Private Certificado As String
    Private PinCertificado As String

    ''' <summary>
    ''' These totals start at zero and are only added to in getDetFactura, so calling Enviar twice
    ''' on one instance adds the second pass onto the first sums.
    ''' </summary>
    Private TotServGrav As Decimal
    Private TotServExe As Decimal
    Private TotMercGrav As Decimal
    Private TotMercExe As Decimal
    Private Totgrav As Decimal
    Private Totexe As Decimal
    Private Totvent As Decimal
    Private Totdescu As Decimal
    Private TotVentNeta As Decimal
    Private TotalImp As Decimal
    Private TotalComp As Decimal

    ''' <summary>
    ''' Set from the sale header in DatosFactura; getDetFactura uses it to decide whether a line
    ''' total already contains its tax.
    ''' </summary>
    Public ImpuestoIncluido As Boolean


    Private fecha As DateTime

    Private MedioPago As String
    Private CondicionVenta As String
    Private PlazoCredito As String
    Private Sucursal As String
    Private NombreComercialEmisor As String
    Private IdEmisor As String
    Private TipoIdentificacionEmisor As String

    ''' <summary>
    ''' Zero means the sale has no receiver; Procesa then marks the receiver with sinReceptor
    ''' instead of sending an identification.
    ''' </summary>
    Private IdReceptor As Int32
    ''' <summary>
    ''' IdentificacionReceptor and TipoIdentificacionReceptor are filled by getReceptor, which
    ''' Procesa relies on when it builds the Receptor.
    ''' </summary>
    Private IdentificacionReceptor As String
    Private TipoIdentificacionReceptor As String
    Private nombreCarpetaFacturas As String

    ''' <summary>
    ''' True selects the ticket tables and the CrearTicket path; False selects the invoice tables
    ''' and CrearFactura.
    ''' </summary>
    Private esboleta As Boolean
    ''' <summary>
    ''' The TipoPrograma initializer reads MDIPrincipal.gtipoPrograma once, when the object is
    ''' created, before the constructor body opens the connection with it.
    ''' </summary>
    Private Conexion As ConexionBD, con As OleDb.OleDbConnection, TipoPrograma As String = MDIPrincipal.gtipoPrograma

    Public Sub New(ByVal numero As String, ByVal _esboleta As Boolean)
        ' Fields are given default values first; several of them, such as consecutivo, clave,
        ' MedioPago, Usuario and IdEmisor, are overwritten later by DatosFactura, getEmisor or the
        ' Crear methods.
        consecutivo = fD.getFinalInicioFactura(8538)
        clave = fD.getFinalInicioFactura(8579)
        Usuario = fD.getFinalInicioFactura(8680)
        PwrMh = fD.getFinalInicioFactura(8785)
        MedioPago = fD.getFinalInicioFactura(7237)
        CondicionVenta = fD.getFinalInicioFactura(7237)
        PlazoCredito = ""
        Sucursal = fD.getFinalInicioFactura(4886)
        NombreComercialEmisor = fD.getFinalInicioFactura(4886)
        IdEmisor = fD.getFinalInicioFactura(8826)
        IdentificacionReceptor = fD.getFinalInicioFactura(7890)
        ' The folder name ends in the current year and month; Now.Month has no leading zero, so
        ' March adds 3 and November adds 11.
        nombreCarpetaFacturas = Application.StartupPath & fD.getFinalInicioFactura(7001) & Now.Year & fD.getFinalInicioFactura(1426) & Now.Month
        esboleta = False

        ' The connection has to be open and numero stored before DatosFactura runs at the end of
        ' the constructor, because that call queries the sale header by number.
        Conexion = ConexionBD.AbrirConexionXTipoPrograma(TipoPrograma)
        con = Conexion._conexion
        Me.numero = numero
        esboleta = _esboleta
        ' My.Computer.FileSystem.CreateDirectory does nothing when the folder already exists, so
        ' repeating this step for each new object does no harm.
        If Not File.Exists(System.Windows.Forms.Application.StartupPath & fD.getFinalInicioFactura(7022)) Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & fD.getFinalInicioFactura(7022))
        End If

        If Not File.Exists(nombreCarpetaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(nombreCarpetaFacturas)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Reads the header row of the sale from the invoice or ticket table, picked by esboleta; if no
    ''' row matches, fecha, IdReceptor and MedioPago keep their earlier values.
    ''' </summary>
    Public Sub DatosFactura()
        Dim t As String = fD.getFinalInicioFactura(7041)


        If esboleta Then
            t = fD.getFinalInicioFactura(7074)
        End If

        Dim difDt As Double = 0

        Dim sqlFac As String = fD.getFinalInicioFactura(7111) & t & fD.getFinalInicioFactura(7140) & numero
        Dim dt As DataTableReader = Conexion.ConsultaBD_DataTableReader(sqlFac)

        If dt.Read Then
            ' IIf evaluates both branches, but reading a null column just returns DBNull, so the
            ' fallback to the current time or to receiver 0 still works.
            fecha = IIf(IsDBNull(dt(fD.getFinalInicioFactura(379))), Date.Now, dt(fD.getFinalInicioFactura(379)))
            IdReceptor = IIf(IsDBNull(dt(fD.getFinalInicioFactura(7169))), 0, dt(fD.getFinalInicioFactura(7169)))
            ImpuestoIncluido = IIf(dt(fD.getFinalInicioFactura(7184)) = 0, False, True)

            difDt = IIf(IsDBNull(dt(fD.getFinalInicioFactura(7217))), 0, dt(fD.getFinalInicioFactura(7217)))

            If Not IsDBNull(dt(fD.getFinalInicioFactura(7228))) Then
                ' Payment codes 1 and 2 map to their own strings, and any other value maps to a
                ' third; a null column leaves the constructor's default in place.
                Select Case dt(fD.getFinalInicioFactura(7228))
                    Case 1
                        MedioPago = fD.getFinalInicioFactura(7237)
                    Case 2
                        MedioPago = fD.getFinalInicioFactura(7242)
                    Case Else
                        MedioPago = fD.getFinalInicioFactura(7247)
                End Select
            End If

        End If

        ' Closing the reader here matters because every later lookup opens a new reader on the
        ' same connection.
        dt.Close()
    End Sub


    ''' <summary>
    ''' Entry point after construction. Each branch catches its own exceptions and shows them in a
    ''' message box, so errors are not passed on to Enviar's caller.
    ''' </summary>
    Public Sub Enviar()

        If Not esboleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If

    End Sub

    ''' <summary>
    ''' The order matters: getEmisor fills IdEmisor, NombreComercialEmisor and the credentials, and
    ''' getDetFactura fills the totals, before the key and the document are built from them.
    ''' </summary>
    Public Sub CrearFactura()

        Try
            Dim Emisor As EmisorCR = getEmisor()
            Dim Receptor As ReceptorCR = getReceptor()
            Dim tabla As DataSet = getDetFactura()

            ' The consecutive is built from the sale number and fixed strings; the invoice path
            ' passes fD.getFinalInicioFactura(7237) where CrearTicket passes
            ' fD.getFinalInicioFactura(7295).
            consecutivo = C_Factura.getConsecutivo(fD.getFinalInicioFactura(4886), fD.getFinalInicioFactura(4886), fD.getFinalInicioFactura(7237), numero)
            codigoSeguridad = C_Factura.getCodigoSeguridad(Sucursal, NombreComercialEmisor, fD.getFinalInicioFactura(4886), fecha, numero)
            ' The key combines three formatted pieces of the sale date with the issuer id, the
            ' consecutive and the security code, so it changes whenever any of these inputs
            ' changes.
            clave = C_Factura.getClave(fD.getFinalInicioFactura(7300), fecha.ToString(fD.getFinalInicioFactura(7307)), fecha.ToString(fD.getFinalInicioFactura(7312)), fecha.ToString(fD.getFinalInicioFactura(7317)), IdEmisor, consecutivo, fD.getFinalInicioFactura(4886), codigoSeguridad)

            ' The thirteen total fields are passed in the order getDetFactura computes them,
            ' ending with the grand total TotalComp.
            Dim f As FacturaElectronicaCR = New FacturaElectronicaCR(consecutivo, clave, Emisor, Receptor, CondicionVenta, PlazoCredito, MedioPago, tabla, fD.getFinalInicioFactura(7252), CDec(fD.getFinalInicioFactura(7259)),
            TotServGrav, TotServExe, TotMercGrav, TotMercExe, Totgrav, Totexe, Totvent, Totdescu, TotVentNeta, TotalImp, TotalComp,
            fD.getFinalInicioFactura(9588), fD.getFinalInicioFactura(9615))

            Dim xmlfact = f.CreaXMLFacturaElectronica

            ' Only the invoice path keeps this extra copy under the startup folder; Procesa then
            ' saves another copy in the monthly folder.
            xmlfact.Save(Application.StartupPath & fD.getFinalInicioFactura(6717) & consecutivo & fD.getFinalInicioFactura(969))
            Procesa(xmlfact)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as CrearFactura but without a receiver in the document.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim Emisor As EmisorCR = getEmisor()
            ' The result is discarded, but the call still sets IdentificacionReceptor and
            ' TipoIdentificacionReceptor, which Procesa uses when IdReceptor is above zero.
            getReceptor()
            Dim tabla As DataSet = getDetFactura()

            consecutivo = C_Factura.getConsecutivo(fD.getFinalInicioFactura(4886), fD.getFinalInicioFactura(4886), fD.getFinalInicioFactura(7295), numero)
            codigoSeguridad = C_Factura.getCodigoSeguridad(Sucursal, NombreComercialEmisor, fD.getFinalInicioFactura(4886), fecha, numero)
            clave = C_Factura.getClave(fD.getFinalInicioFactura(7300), fecha.ToString(fD.getFinalInicioFactura(7307)), fecha.ToString(fD.getFinalInicioFactura(7312)), fecha.ToString(fD.getFinalInicioFactura(7317)), IdEmisor, consecutivo, fD.getFinalInicioFactura(4886), codigoSeguridad)

            Dim f As TiqueteElectronicoCR = New TiqueteElectronicoCR(consecutivo, clave, Emisor, CondicionVenta, PlazoCredito, MedioPago, tabla, fD.getFinalInicioFactura(7252), CDec(fD.getFinalInicioFactura(7259)),
            TotServGrav, TotServExe, TotMercGrav, TotMercExe, Totgrav, Totexe, Totvent, Totdescu, TotVentNeta, TotalImp, TotalComp,
            fD.getFinalInicioFactura(9588), fD.getFinalInicioFactura(9615))


            Dim xmlfact = f.CreaXMLFacturaElectronica


            Procesa(xmlfact)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Every file written here shares the base path rutaGeneral plus the consecutive and differs
    ''' only in its suffix, so the signed file, the request, the reply and the response XML of one
    ''' sale sit side by side.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)

        Dim rutaGeneral As String
        rutaGeneral = nombreCarpetaFacturas & fD.getFinalInicioFactura(6717)

        Dim nombre As String = consecutivo
        Dim token As String

        With xmlFactura
            ' The XmlTextWriter then overwrites the same file with UTF8Encoding(False), which
            ' leaves the output without a byte order mark.
            .Save(rutaGeneral & nombre & fD.getFinalInicioFactura(969))
            Dim wr As New XmlTextWriter(rutaGeneral & nombre & fD.getFinalInicioFactura(969), New UTF8Encoding(False))
            .WriteTo(wr)
            wr.Close()
        End With


        Dim rutaCertificado As String = System.Windows.Forms.Application.StartupPath & fD.getFinalInicioFactura(6717) & Certificado

        Dim f As Firma = New Firma
        ' The signer gets the base path without a suffix; the document loaded next is read from
        ' the same base path with the suffix from fD.getFinalInicioFactura(990).
        f.FirmaXML_Xades(rutaGeneral & nombre, rutaCertificado, False, PinCertificado)

        Dim xmlfirmado As XmlDocument = New XmlDocument()
        xmlfirmado.Load(rutaGeneral & nombre & fD.getFinalInicioFactura(990))

        Dim Emisor As Emisor = New Emisor
        Emisor.numeroIdentificacion = IdEmisor
        Emisor.TipoIdentificacion = TipoIdentificacionEmisor

        Dim Receptor As Receptor = New Receptor
        ' Identification and type come from fields that getReceptor set; when IdReceptor is 0 only
        ' the sinReceptor flag is sent.
        If IdReceptor > 0 Then
            Receptor = New Receptor
            Receptor.numeroIdentificacion = IdentificacionReceptor
            Receptor.TipoIdentificacion = TipoIdentificacionReceptor
        Else
            Receptor.sinReceptor = True
        End If

        Dim recepcion As Recepcion = New Recepcion

        recepcion.emisor = Emisor
        recepcion.receptor = Receptor
        recepcion.clave = clave
        recepcion.fecha = fecha.ToString(fD.getFinalInicioFactura(5273))
        ' The whole signed document is sent as Base64 text in the comprobanteXml field.
        recepcion.comprobanteXml = Funciones.EncodeStrToBase64(xmlfirmado.OuterXml)
        xmlfirmado = Nothing

        token = ""
        ' getToken shows a message box and rethrows on failure, so Procesa stops here and the
        ' catch in CrearFactura or CrearTicket shows a second box.
        token = getToken()


        Dim Comunicacion As Comunicacion = New Comunicacion

        Comunicacion.EnvioDatos(token, recepcion)

        Dim envio As String = ""
        envio = Comunicacion.jsonEnvio

        Dim Respuesta2 As String = ""
        Respuesta2 = Comunicacion.jsonRespuesta

        ' The JSON that was sent and the JSON that came back are saved as separate files for each
        ' consecutive.
        Dim sw As New StreamWriter(rutaGeneral & nombre & fD.getFinalInicioFactura(7322))
        sw.Write(envio)
        sw.Close()

        sw = New StreamWriter(rutaGeneral & nombre & fD.getFinalInicioFactura(7357))
        sw.Write(Respuesta2)
        sw.Close()

        ' When there is no response XML an empty file is written under a different suffix, so one
        ' of the two files always exists after a send.
        If Not IsNothing(Comunicacion.xmlRespuesta) Then
            Comunicacion.xmlRespuesta.Save(rutaGeneral & nombre & fD.getFinalInicioFactura(7400))
        Else
            sw = New StreamWriter(rutaGeneral & nombre & fD.getFinalInicioFactura(7425))
            sw.Write("")
            sw.Close()
        End If


        ' The update text carries the folder path, consecutive, key and response message, each
        ' value followed by the string from fD.getFinalInicioFactura(7512).
        Dim strInsert As String = fD.getFinalInicioFactura(7476)
        strInsert = strInsert & fD.getFinalInicioFactura(7497) & rutaGeneral & fD.getFinalInicioFactura(7512)
        strInsert = strInsert & fD.getFinalInicioFactura(7515) & consecutivo & fD.getFinalInicioFactura(7512)
        strInsert = strInsert & fD.getFinalInicioFactura(7530) & clave & fD.getFinalInicioFactura(7512)
        strInsert = strInsert & fD.getFinalInicioFactura(6818) & Comunicacion.mensajeRespuesta & fD.getFinalInicioFactura(7512)

        Dim sqlFactRecibida As String = fD.getFinalInicioFactura(7561) & numero


        ' The table comes from fD.getFinalInicioFactura(6869), and the second text passed ends
        ' with the sale number so that only this sale is updated.
        Conexion.Update_BD_Local(fD.getFinalInicioFactura(6869), strInsert, "", False, sqlFactRecibida, False, "", "", "", -1L)
    End Sub


    ''' <summary>
    ''' Credentials come from the Usuario and PwrMh fields, so getEmisor must have run first for the
    ''' database values to be used instead of the constructor defaults.
    ''' </summary>
    Public Function getToken() As String
        Try
            'aki creamos el objeto..
            Dim token As TokenHacienda = New TokenHacienda
            token.GetTokenHacienda(Usuario, PwrMh)

            'devolemos el token
            Return token.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try


    End Function

    'obtiene los datos del emisor en la BD
    Private Function getEmisor() As EmisorCR
        ' Returns Nothing when the issuer query finds no row, and in that case the credential and
        ' certificate fields are left unchanged.
        Dim Emisor As EmisorCR = Nothing
        Dim sqlEmisor As String = fD.getFinalInicioFactura(6886)
        Dim dt As DataTableReader = Conexion.ConsultaBD_DataTableReader(sqlEmisor)
        If (dt.Read()) Then
            Emisor = New EmisorCR(IIf(IsDBNull(dt(fD.getFinalInicioFactura(7643))), "", dt(fD.getFinalInicioFactura(7643))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(7656))), "", dt(fD.getFinalInicioFactura(7656))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(7669))), "", dt(fD.getFinalInicioFactura(7669))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(9654))), "", dt(fD.getFinalInicioFactura(9654))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(9673))), "", dt(fD.getFinalInicioFactura(9673))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(9686))), "", dt(fD.getFinalInicioFactura(9686))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(9703))), "", dt(fD.getFinalInicioFactura(9703))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(9245))), "", dt(fD.getFinalInicioFactura(9245))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(7695))), "", dt(fD.getFinalInicioFactura(7695))),
                                  IIf(IsDBNull(dt(fD.getFinalInicioFactura(7710))), "", dt(fD.getFinalInicioFactura(7710))), IIf(IsDBNull(dt(fD.getFinalInicioFactura(7727))), "", dt(fD.getFinalInicioFactura(7727))))


            ' The commercial name, id and id type are copied into fields because the key, the
            ' security code and the Emisor object in Procesa are built from them.
            NombreComercialEmisor = IIf(IsDBNull(dt(fD.getFinalInicioFactura(9654))), "", dt(fD.getFinalInicioFactura(9654)))
            IdEmisor = IIf(IsDBNull(dt(fD.getFinalInicioFactura(7669))), "", dt(fD.getFinalInicioFactura(7669)))
            TipoIdentificacionEmisor = IIf(IsDBNull(dt(fD.getFinalInicioFactura(7656))), "", dt(fD.getFinalInicioFactura(7656)))


            ' These four fields are set as a side effect; getToken and the signing step in Procesa
            ' read them.
            Usuario = IIf(IsDBNull(dt(fD.getFinalInicioFactura(6947))), "", dt(fD.getFinalInicioFactura(6947)))
            PwrMh = IIf(IsDBNull(dt(fD.getFinalInicioFactura(6978))), "", dt(fD.getFinalInicioFactura(6978)))
            Certificado = IIf(IsDBNull(dt(fD.getFinalInicioFactura(7738))), "", dt(fD.getFinalInicioFactura(7738)))
            PinCertificado = IIf(IsDBNull(dt(fD.getFinalInicioFactura(7773))), "", dt(fD.getFinalInicioFactura(7773)))
        End If
        dt.Close()
        Return Emisor
    End Function

    ''' <summary>
    ''' Looks up the customer by IdReceptor; with no matching row, including IdReceptor 0, it
    ''' returns a receiver built entirely from fixed strings.
    ''' </summary>
    Private Function getReceptor() As ReceptorCR
        Dim Receptor As ReceptorCR = Nothing
        Dim sqlReceptor As String = fD.getFinalInicioFactura(7806) & IdReceptor
        Dim dt2 As DataTableReader = Conexion.ConsultaBD_DataTableReader(sqlReceptor)


        If (dt2.Read()) Then

            ' A null or empty identification falls back to fD.getFinalInicioFactura(7890), the
            ' same value the constructor sets.
            IdentificacionReceptor = IIf(IsDBNull(dt2(fD.getFinalInicioFactura(7883))), fD.getFinalInicioFactura(7890), dt2(fD.getFinalInicioFactura(7883)))
            TipoIdentificacionReceptor = fD.getFinalInicioFactura(7237)
            If IdentificacionReceptor.Length < 1 Then
                IdentificacionReceptor = fD.getFinalInicioFactura(7890)
            End If
            ' The two name parts are joined with a separator and trimmed; a null part counts as an
            ' empty string.
            Dim NombreCompletoReceptor As String = IIf(IsDBNull(dt2(fD.getFinalInicioFactura(7643))), "", dt2(fD.getFinalInicioFactura(7643))) & fD.getFinalInicioFactura(7911) & IIf(IsDBNull(dt2(fD.getFinalInicioFactura(7914))), "", dt2(fD.getFinalInicioFactura(7914)))


            Receptor = New ReceptorCR(NombreCompletoReceptor.Trim(), TipoIdentificacionReceptor,
                                    IdentificacionReceptor,
                        fD.getFinalInicioFactura(7300),
                        IIf(IsDBNull(dt2(fD.getFinalInicioFactura(7933))), fD.getFinalInicioFactura(7952), dt2(fD.getFinalInicioFactura(7933))),
                         IIf(IsDBNull(dt2(fD.getFinalInicioFactura(7969))), fD.getFinalInicioFactura(7980), dt2(fD.getFinalInicioFactura(7969))))


        Else
            ' The fallback uses fD.getFinalInicioFactura(7242) as its id type, where a found
            ' customer uses fD.getFinalInicioFactura(7237).
            Receptor = New ReceptorCR(fD.getFinalInicioFactura(7999), fD.getFinalInicioFactura(7242), fD.getFinalInicioFactura(7890),
                       fD.getFinalInicioFactura(7300), fD.getFinalInicioFactura(7952), fD.getFinalInicioFactura(7980))
        End If
        dt2.Close()

        Return Receptor
    End Function

    ''' <summary>
    ''' Builds one DataTable of detail lines and, while it reads them, adds each line's amounts to
    ''' the total fields; the columns are added by name, and that order sets the table's column
    ''' order.
    ''' </summary>
    Private Function getDetFactura() As DataSet
        Dim tabla1 As String = fD.getFinalInicioFactura(8032)
        If esboleta Then
            tabla1 = fD.getFinalInicioFactura(8063)
        End If
        Dim dsFact As DataSet = New DataSet()
        Dim tbFact As DataTable = dsFact.Tables.Add(fD.getFinalInicioFactura(4481))

        Dim colNumerolinea As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4530))


        Dim colTipo As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4589))

        tbFact.Columns.Add(fD.getFinalInicioFactura(4635))
        Dim colCantidad As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4781))
        Dim colUnidadMedida As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4691))
        Dim colDetalle As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4733))
        Dim colPrecioUnitario As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4813))
        Dim colMontoTotal As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(4863))

        Dim colMontodescuento As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(5778))
        tbFact.Columns.Add(fD.getFinalInicioFactura(5877))
        tbFact.Columns.Add(fD.getFinalInicioFactura(5935))
        Dim colCodigoImpuesto As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(5971))
        tbFact.Columns.Add(fD.getFinalInicioFactura(6028))
        tbFact.Columns.Add(fD.getFinalInicioFactura(6070))
        Dim colMontoTotalLinea As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(6130))
        Dim colCabys As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(9266))
        Dim colCodigoTarifa As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(9403))
        Dim colBaseImponible As DataColumn = tbFact.Columns.Add(fD.getFinalInicioFactura(9349))
        ' Line numbers start at 1 and go up by one for each row read, so three detail rows are
        ' numbered 1, 2 and 3.
        Dim contaLinea As Int32 = 1
        Dim sqlDt As String = fD.getFinalInicioFactura(7111) & tabla1 & fD.getFinalInicioFactura(8098) & numero
        Dim dt2 As DataTableReader = Conexion.ConsultaBD_DataTableReader(sqlDt)

        Do While dt2.Read
            Dim dwFila As DataRow = tbFact.NewRow
            dwFila.Item(fD.getFinalInicioFactura(4530)) = contaLinea
            ' Each line makes four more lookups by product code, one for each Obtener function,
            ' and each opens its own reader.
            dwFila.Item(fD.getFinalInicioFactura(4589)) = ObtenerTipoProducto(dt2(fD.getFinalInicioFactura(8137)))
            dwFila.Item(fD.getFinalInicioFactura(4635)) = dt2(fD.getFinalInicioFactura(8137))
            dwFila.Item(fD.getFinalInicioFactura(4781)) = dt2(fD.getFinalInicioFactura(8150))
            dwFila.Item(fD.getFinalInicioFactura(4691)) = fD.getFinalInicioFactura(8167)
            dwFila.Item(fD.getFinalInicioFactura(4733)) = dt2(fD.getFinalInicioFactura(8176))
            dwFila.Item(fD.getFinalInicioFactura(4813)) = dt2(fD.getFinalInicioFactura(8193))
            ' Example: a price of 1000 and a quantity of 3 give a line amount of 3000.
            dwFila.Item(fD.getFinalInicioFactura(4863)) = dt2(fD.getFinalInicioFactura(8193)) * dt2(fD.getFinalInicioFactura(8150))
            dwFila.Item(fD.getFinalInicioFactura(5778)) = dt2(fD.getFinalInicioFactura(8216))
            dwFila.Item(fD.getFinalInicioFactura(5877)) = fD.getFinalInicioFactura(8235)
            ' With the same line and 300 in column fD.getFinalInicioFactura(8276), this value is
            ' 2700; if the tax column fD.getFinalInicioFactura(8320) holds 351, the next value is
            ' 2700 − 351 = 2349.
            dwFila.Item(fD.getFinalInicioFactura(5935)) = (dt2(fD.getFinalInicioFactura(8193)) * dt2(fD.getFinalInicioFactura(8150))) - dt2(fD.getFinalInicioFactura(8276))
            dwFila.Item(fD.getFinalInicioFactura(9349)) = (dt2(fD.getFinalInicioFactura(8193)) * dt2(fD.getFinalInicioFactura(8150))) - dt2(fD.getFinalInicioFactura(8276)) - dt2(fD.getFinalInicioFactura(8320))

            dwFila.Item(fD.getFinalInicioFactura(5971)) = ObtenerCodigoImpuesto(dt2(fD.getFinalInicioFactura(8137)))
            dwFila.Item(fD.getFinalInicioFactura(9266)) = ObtenerCodigoCabys(dt2(fD.getFinalInicioFactura(8137)))
            dwFila.Item(fD.getFinalInicioFactura(9403)) = ObtenerCodigoTarifa(dt2(fD.getFinalInicioFactura(8137)))

            dwFila.Item(fD.getFinalInicioFactura(6028)) = dt2(fD.getFinalInicioFactura(8295))
            dwFila.Item(fD.getFinalInicioFactura(6070)) = dt2(fD.getFinalInicioFactura(8320))
            ' When tax is included the line total is price times quantity (3000 in the example);
            ' otherwise the tax is added on top (3000 + 351 = 3351).
            dwFila.Item(fD.getFinalInicioFactura(6130)) = IIf(ImpuestoIncluido, dt2(fD.getFinalInicioFactura(8193)) * dt2(fD.getFinalInicioFactura(8150)), dt2(fD.getFinalInicioFactura(8193)) * dt2(fD.getFinalInicioFactura(8150)) + dt2(fD.getFinalInicioFactura(8320)))
            ' A line is counted as service or goods by comparing column
            ' fD.getFinalInicioFactura(8337) with a fixed string, and as taxed or exempt by
            ' whether column fD.getFinalInicioFactura(8361) is above zero.
            If dt2(fD.getFinalInicioFactura(8337)) = fD.getFinalInicioFactura(8358) Then
                If dt2(fD.getFinalInicioFactura(8361)) > 0 Then
                    TotServGrav += dt2(fD.getFinalInicioFactura(8386))
                Else
                    TotServExe += dt2(fD.getFinalInicioFactura(8386))
                End If
            Else
                If dt2(fD.getFinalInicioFactura(8361)) > 0 Then
                    TotMercGrav += dt2(fD.getFinalInicioFactura(8386))
                Else
                    TotMercExe += dt2(fD.getFinalInicioFactura(8386))
                End If
            End If

            Totdescu += dt2(fD.getFinalInicioFactura(8216))
            TotalImp += dt2(fD.getFinalInicioFactura(8320))

            tbFact.Rows.Add(dwFila)
            contaLinea += 1
        Loop
        dt2.Close()


        ' Example: taxed services of 5000, exempt goods of 2000, discounts of 300 and tax of 650
        ' give Totvent 7000, TotVentNeta 6700 and TotalComp 7350.
        Totgrav = TotServGrav + TotMercGrav
        Totexe = TotMercExe + TotServExe
        Totvent = Totgrav + Totexe
        TotVentNeta = Totvent - Totdescu
        TotalComp = TotVentNeta + TotalImp


        Return dsFact
    End Function

    ''' <summary>
    ''' Falls back to fD.getFinalInicioFactura(7295) when the product is missing or its column is
    ''' null, and cuts longer values to their first two characters, so "123" becomes "12".
    ''' </summary>
    Function ObtenerTipoProducto(ByVal cod As Long) As String

        Dim Tipo As String = fD.getFinalInicioFactura(7295)
        Dim SQLUM As String = fD.getFinalInicioFactura(8399) & cod
        Dim dt2 As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQLUM)

        If dt2.Read Then
            Tipo = IIf(IsDBNull(dt2(fD.getFinalInicioFactura(8512))), fD.getFinalInicioFactura(7295), dt2(fD.getFinalInicioFactura(8512)))
        End If
        dt2.Close()
        If Tipo.Length > 2 Then
            Tipo = Tipo.Substring(0, 2)
        End If
        Return Tipo

    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto but on another column, with
    ''' fD.getFinalInicioFactura(7237) as the default and the same two-character cut.
    ''' </summary>
    Function ObtenerCodigoImpuesto(ByVal cod As Long) As String

        Dim Tipo As String = fD.getFinalInicioFactura(7237)
        Dim SQLUM As String = fD.getFinalInicioFactura(8399) & cod
        Dim dt2 As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQLUM)

        If dt2.Read Then
            Tipo = IIf(IsDBNull(dt2(fD.getFinalInicioFactura(8525))), fD.getFinalInicioFactura(7237), dt2(fD.getFinalInicioFactura(8525)))
        End If
        dt2.Close()
        If Tipo.Length > 2 Then
            Tipo = Tipo.Substring(0, 2)
        End If
        Return Tipo

    End Function


    ''' <summary>
    ''' Default and column both come from fD.getFinalInicioFactura (9716 and 9721); the result is
    ''' also cut to two characters.
    ''' </summary>
    Function ObtenerCodigoTarifa(ByVal cod As Long) As String

        Dim Tipo As String = fD.getFinalInicioFactura(9716)
        Dim SQLUM As String = fD.getFinalInicioFactura(8399) & cod
        Dim dt2 As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQLUM)

        If dt2.Read Then
            Tipo = IIf(IsDBNull(dt2(fD.getFinalInicioFactura(9721))), fD.getFinalInicioFactura(9716), dt2(fD.getFinalInicioFactura(9721)))
        End If
        dt2.Close()
        If Tipo.Length > 2 Then
            Tipo = Tipo.Substring(0, 2)
        End If
        Return Tipo

    End Function

    ''' <summary>
    ''' Unlike the other lookups, this one does not shorten the value, and it returns an empty
    ''' string when the product or its code is missing.
    ''' </summary>
    Function ObtenerCodigoCabys(ByVal cod As Long) As String

        Dim Tipo As String = ""
        Dim SQLUM As String = fD.getFinalInicioFactura(8399) & cod
        Dim dt2 As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQLUM)

        If dt2.Read Then
            Tipo = IIf(IsDBNull(dt2(fD.getFinalInicioFactura(9734))), "", dt2(fD.getFinalInicioFactura(9734)))
        End If
        dt2.Close()


        Return Tipo

    End Function


End Class
