' Builds an electronic ticket as XML in the tribunet.hacienda.go.cr namespace from values given to
' the constructor, and returns it as an XmlDocument. The constructor only stores the header
' fields, the issuer, the detail DataSet and the precomputed totals. CreaXMLFacturaElectronica
' points an XmlTextWriter at a fresh MemoryStream and calls CreaTiqueteElectronico, which writes
' every element in a fixed order and flushes. It then rewinds the stream and loads it into the
' XmlDocument it returns. Totals are written exactly as supplied and are never recomputed from the
' detail lines.
Imports System.Xml
Imports System.Text
Imports System.IO
Imports FirmaXadesNet
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Signature.Parameters

''' <summary>
''' Every call to CreaXMLFacturaElectronica writes a new document from the same stored values, and
''' stamps FechaEmision with the time of that call.
''' </summary>
Public Class TiqueteElectronicoCR
    'Una factura electrónica tiene numero consecutivo, clave, emisor, receptor, codigo de seguridad.
    Dim docXML As XmlDocument
    ''' <summary>
    ''' Replaced on every call to CreaXMLFacturaElectronica, and it is the buffer the writer fills.
    ''' </summary>
    Dim msXML As MemoryStream
    Dim mNumeroConsecutivo As String = ""
    Dim ClaveNumerica As String = ""
    Dim mEmisor As EmisorCR
    Dim mCondicionVenta As String = ""
    Dim mPlazoCredito As String = ""
    Dim mMedioPago As String = ""
    Dim DetallesLineas As DataSet
    Dim mCodigoMoneda As String = ""
    ''' <summary>
    ''' The exchange rate and all the totals below are emitted as given, with no check that they
    ''' match the sums of the detail rows.
    ''' </summary>
    Dim mTipoCambio As Decimal
    Dim TotServGravados As Decimal
    Dim TotServExentos As Decimal
    Dim TotMercanciasGravadas As Decimal
    Dim TotMercanciasExentas As Decimal
    Dim TotGravado As Decimal
    Dim TotExento As Decimal
    Dim TotVenta As Decimal
    Dim TotDescuentos As Decimal
    Dim TotVentaNeta As Decimal
    Dim TotalImpuesto As Decimal
    Dim TotComprobante As Decimal
    ''' <summary>
    ''' Copied verbatim into the Normativa element.
    ''' </summary>
    Dim NumeroResolucion As String
    Dim FechaResolucion As String

    ''' <summary>
    ''' Nothing is validated here, but later steps need some things: plazoCredito must not be
    ''' Nothing because its Length is read, and dsDetalle must contain a table named
    ''' "DetalleServicio".
    ''' </summary>
    Public Sub New(numeroConsecutivo As String, numeroClave As String, emisor As EmisorCR, condicionVenta As String, plazoCredito As String, medioPago As String,
                    dsDetalle As DataSet, codigoMoneda As String, tipoCambio As Decimal, TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal,
                    TotalMercanciasExentas As Decimal, TotalGravado As Decimal, TotalExento As Decimal, TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal,
                    TotalImpuesto As Decimal, TotalComprobante As Decimal, NumeroResolucion As String, FechaResolucion As String)
        mNumeroConsecutivo = numeroConsecutivo
        ClaveNumerica = numeroClave
        Me.mEmisor = emisor
        mCondicionVenta = condicionVenta
        mPlazoCredito = plazoCredito
        mMedioPago = medioPago
        DetallesLineas = dsDetalle
        Me.mCodigoMoneda = codigoMoneda
        Me.mTipoCambio = tipoCambio
        Me.TotServGravados = TotalServGravados
        Me.TotServExentos = TotalServExentos
        Me.TotMercanciasGravadas = TotalMercanciasGravadas
        Me.TotMercanciasExentas = TotalMercanciasExentas
        Me.TotGravado = TotalGravado
        Me.TotExento = TotalExento
        Me.TotVenta = TotalVenta
        Me.TotDescuentos = TotalDescuentos
        Me.TotVentaNeta = TotalVentaNeta
        Me.TotalImpuesto = TotalImpuesto
        Me.TotComprobante = TotalComprobante
        Me.NumeroResolucion = NumeroResolucion
        Me.FechaResolucion = FechaResolucion
    End Sub
    ''' <summary>
    ''' Generale la factura electrónica.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            msXML = New MemoryStream()
            Dim w As XmlTextWriter = New XmlTextWriter(msXML, Encoding.UTF8)
            Dim docFE As New XmlDocument
            ' All XML must be written and flushed before the stream is read, and
            ' CreaTiqueteElectronico ends with Flush for that reason.
            CreaTiqueteElectronico(w)
            ' The writer leaves the stream position at the end, so without this rewind Load would
            ' find no content.
            msXML.Seek(0, SeekOrigin.Begin)
            docFE.Load(msXML)
            ' The writer is closed only after Load has read the buffer, because closing an
            ' XmlTextWriter also closes its underlying stream.
            w.Close()
            Return docFE
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Genera el XML de la factura electrónica.
    ''' </summary>
    ''' <param name="w">XMLTextWrite</param>
    Private Sub CreaTiqueteElectronico(w As XmlTextWriter)
        Try
            w.WriteStartDocument()
            ' The namespace declarations are written as plain attributes whose names and values
            ' come from the Ambientes.CR constants and the tribunet URL.
            w.WriteStartElement(Ambientes.CR.ENCABEZADO_TIQUETE_XSD)
            w.WriteAttributeString(Ambientes.CR.XSDI_ENCABEZADO, Ambientes.CR.XSDI)
            w.WriteAttributeString(Ambientes.CR.XSD_ENCABEZADO, "https://tribunet.hacienda.go.cr")
            w.WriteAttributeString(Ambientes.CR.XMLNS_ENCABEZADO, "https://tribunet.hacienda.go.cr")
            w.WriteElementString(Ambientes.CR.CLAVE, ClaveNumerica)
            w.WriteElementString("NumeroConsecutivo", mNumeroConsecutivo)
            ' Uses the local clock with its UTC offset, so the time part looks like
            ' "T14:05:09-06:00".
            w.WriteElementString("FechaEmision", Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            '-- emisor
            w.WriteStartElement("Emisor")
            w.WriteElementString("Nombre", mEmisor.Nombre)
            w.WriteStartElement("Identificacion")
            w.WriteElementString("Tipo", mEmisor.Identificacion_Tipo)
            w.WriteElementString("Numero", mEmisor.Identificacion_Numero)
            w.WriteEndElement() ' termina nodo de identificacion
            w.WriteStartElement("Ubicacion")
            w.WriteElementString("Provincia", mEmisor.Ubicacion_Provincia)
            w.WriteElementString("Canton", mEmisor.Ubicacion_Canton)
            w.WriteElementString("Distrito", mEmisor.Ubicacion_Distrito)
            w.WriteElementString("Barrio", mEmisor.Ubicacion_Barrio)
            w.WriteElementString("OtrasSenas", mEmisor.Ubicacion_OtrasSenas)
            w.WriteEndElement() ' termina nodo de ubicacion
            w.WriteStartElement("Telefono")
            w.WriteElementString("CodigoPais", mEmisor.Telefono_CodigoPais)
            w.WriteElementString("NumTelefono", mEmisor.Telefono_Numero.ToString())
            w.WriteEndElement() ' termina nodo de telefono
            w.WriteElementString("CorreoElectronico", mEmisor.CorreoElectronico)
            w.WriteEndElement() 'termina nodo del emisor
            'CondicionVenta
            w.WriteElementString("CondicionVenta", mCondicionVenta)
            'PlazoCredito
            If mPlazoCredito.Length > 0 Then
                w.WriteElementString("PlazoCredito", mPlazoCredito)
            End If
            'Medio de pago
            w.WriteElementString("MedioPago", mMedioPago)
            'Detalle servicio
            w.WriteStartElement("DetalleServicio")
            ' Writes one LineaDetalle per row, in table order. Every column named in this loop
            ' must exist in the table, or the row indexer throws.
            For Each CurrentRow As DataRow In DetallesLineas.Tables("DetalleServicio").Rows
                w.WriteStartElement("LineaDetalle")
                w.WriteElementString("NumeroLinea", CurrentRow("NumeroLinea").ToString())
                w.WriteElementString("Cantidad", CurrentRow("Cantidad").ToString())
                w.WriteStartElement("UnidadMedida")
                w.WriteElementString("Tipo", CurrentRow("UnidadMedida").ToString())
                w.WriteElementString("Cantidad", CurrentRow("UnidadMedidaComercial").ToString())
                w.WriteEndElement()

                w.WriteElementString("Codigo", CurrentRow("Codigo").ToString())
                w.WriteElementString("Detalle", CurrentRow("Detalle").ToString())
                w.WriteElementString("PrecioUnitario", CurrentRow("PrecioUnitario").ToString())
                ' Amounts are normalised in two steps. Commas become dots so Val can parse the
                ' number, because Val only understands a period. After "#0.00" formats the value
                ' with the culture's decimal sign, commas are swapped again. For example, "1234,5"
                ' becomes 1234.5, then "1234,50" or "1234.50", and finally "1234.50".
                w.WriteElementString("MontoTotal", String.Format("{0:#0.00}", Val(CurrentRow("MontoTotal").ToString.Replace(",", "."))).Replace(",", "."))
                w.WriteElementString("SubTotal", String.Format("{0:#0.00}", Val(CurrentRow("SubTotal").ToString.Replace(",", "."))).Replace(",", "."))

                ' The Descuento block appears only when the discount parses to more than zero.
                ' Zero, negative or non-numeric text makes Val return a value of zero or less, so
                ' the block is skipped.
                If Val(CurrentRow("MontoDescuento").ToString().Replace(",", ".")) > 0 Then
                    w.WriteStartElement("Descuento")
                    w.WriteElementString("MontoDescuento", String.Format("{0:#0.00}", Val(CurrentRow("MontoDescuento").ToString.Replace(",", "."))).Replace(",", "."))
                    w.WriteElementString("Naturaleza", CurrentRow("NaturalezaDescuento").ToString())
                    w.WriteEndElement()
                End If

                w.WriteElementString("MontoTotalLinea", String.Format("{0:#0.00}", Val(CurrentRow("MontoTotalLinea").ToString.Replace(",", "."))).Replace(",", "."))
                w.WriteElementString("BaseImponible", String.Format("{0:#0.00}", Val(CurrentRow("BaseImponible").ToString.Replace(",", "."))).Replace(",", "."))

                'Impuestos
                w.WriteStartElement("Impuesto")
                w.WriteElementString("Codigo", CurrentRow("CodigoImpuesto").ToString())
                w.WriteElementString("CodigoTarifa", CurrentRow("CodigoTarifa").ToString())
                ' "#0.##" drops trailing zeros, so 13 becomes "13" and 0.5 becomes "0.5". Monetary
                ' fields always keep two decimals.
                w.WriteElementString("Tarifa", String.Format("{0:#0.##}", Val(CurrentRow("Tarifa").ToString.Replace(",", "."))).Replace(",", "."))
                w.WriteElementString("Monto", String.Format("{0:#0.00}", Val(CurrentRow("Monto").ToString.Replace(",", "."))).Replace(",", "."))
                w.WriteEndElement() 'cerrando elemento impuestos
                '-- # impuestos
                w.WriteElementString("ImpuestoNeto", String.Format("{0:#0.00}", Val(CurrentRow("ImpuestoNeto").ToString.Replace(",", "."))).Replace(",", "."))
                w.WriteEndElement() ' Cierra elemento LineaDetalle
            Next
            ' -- #detalleservicio
            w.WriteEndElement() 'cerrando elemento detalleservicio

            w.WriteStartElement("ResumenFactura")
            w.WriteElementString("CodigoMoneda", mCodigoMoneda)
            ' CStr applies no fixed number of decimals, so 1 gives "1" and 540,25 gives "540.25"
            ' once the comma is replaced.
            w.WriteElementString("TipoCambio", CStr(mTipoCambio).Replace(",", "."))

            ' Each summary total uses the same "#0.00" format and comma-to-dot swap as the line
            ' amounts, applied to the Decimal directly without Val.
            w.WriteElementString("TotalServGravados", String.Format("{0:#0.00}", TotServGravados).Replace(",", "."))
            w.WriteElementString("TotalServExentos", String.Format("{0:#0.00}", TotServExentos).Replace(",", "."))
            w.WriteElementString("TotalMercanciasGravadas", String.Format("{0:#0.00}", TotMercanciasGravadas).Replace(",", "."))
            w.WriteElementString("TotalMercanciasExentas", String.Format("{0:#0.00}", TotMercanciasExentas).ToString().Replace(",", "."))
            w.WriteElementString("TotalGravado", String.Format("{0:#0.00}", TotGravado).Replace(",", "."))
            w.WriteElementString("TotalExento", String.Format("{0:#0.00}", TotExento).Replace(",", "."))
            w.WriteElementString("TotalVenta", String.Format("{0:#0.00}", TotVenta).Replace(",", "."))
            w.WriteElementString("TotalDescuentos", String.Format("{0:#0.00}", TotDescuentos).Replace(",", "."))
            w.WriteElementString("TotalVentaNeta", String.Format("{0:#0.00}", TotVentaNeta).Replace(",", "."))
            w.WriteElementString("TotalImpuesto", String.Format("{0:#0.00}", TotalImpuesto).Replace(",", "."))
            w.WriteElementString("TotalComprobante", String.Format("{0:#0.00}", TotComprobante).Replace(",", "."))
            w.WriteEndElement() ' cerrando elemento Resumen_factura

            ' The resolution number and date go out unformatted, so the caller must supply them in
            ' the form the schema expects.
            w.WriteStartElement("Normativa")
            w.WriteElementString("NumeroResolucion", NumeroResolucion)
            w.WriteElementString("FechaResolucion", FechaResolucion)
            w.WriteEndElement()

            ' This closes the root element opened at the start, and WriteEndDocument then closes
            ' anything still open.
            w.WriteEndElement() 'Cerrando TiqueteElectronico
            w.WriteEndDocument()
            ' Pushes the buffered XML into msXML so that CreaXMLFacturaElectronica can rewind and
            ' load it.
            w.Flush()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub
End Class
