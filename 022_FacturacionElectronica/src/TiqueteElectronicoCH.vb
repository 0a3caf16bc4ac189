' Builds an electronic ticket ("tiquete") as an XML document from values given to the constructor
' and from rows of a DataSet. The constructor only stores its arguments. CreaXMLFacturaElectronica
' opens an XmlTextWriter over an in-memory stream and has CrearXML_Cuerpo write the whole document
' into it, in order: the header, the issuer, the sale terms, one line per detail row, the summary
' totals and the resolution data. It then rewinds the stream and parses the text into the
' XmlDocument it returns.
Imports System.Xml
Public Class TiqueteElectronicoCH
    Private xmlDcto As XmlDocument
    ''' <summary>
    ''' Holds the serialized XML between the writer and the parser. Each call of
    ''' CreaXMLFacturaElectronica replaces it, and closing the writer at the end of that call also
    ''' closes this stream.
    ''' </summary>
    Private m As System.IO.MemoryStream

    Private pNumeroConsecutivo As String = ""
    Private pNumeroClave As String = ""
    ''' <summary>
    ''' Supplies every value of the Emisor block. It is read without checks, so it must not be
    ''' Nothing when the XML is built.
    ''' </summary>
    Private pEmisor As EmisorCH

    Private pCondicionVenta As String = ""
    Private pPlazoCredito As String = ""
    Private pMedioPago As String = ""
    '----------------
    Private pdsDetalle As DataSet
    '-----------------
    Private pCodigoMoneda As String = ""
    ''' <summary>
    ''' Written with the invariant culture and no fixed decimals, so 540.5 becomes "540.5" and 1
    ''' becomes "1".
    ''' </summary>
    Private pTipoCambio As Decimal

    ''' <summary>
    ''' These totals are written exactly as given. Nothing here recomputes them from the detail
    ''' rows, so the caller must keep them consistent with the lines.
    ''' </summary>
    Private pTotalServGravados As Decimal
    Private pTotalServExentos As Decimal
    Private pTotalMercanciasGravadas As Decimal
    Private pTotalMercanciasExentas As Decimal
    Private pTotalGravado As Decimal
    Private pTotalExento As Decimal
    Private pTotalVenta As Decimal
    Private pTotalDescuentos As Decimal
    Private pTotalVentaNeta As Decimal
    Private pTotalImpuesto As Decimal
    Private pTotalComprobante As Decimal

    Private pNumeroResolucion As String
    Private pFechaResolucion As String


    ''' <summary>
    ''' Only copies the arguments into fields. No check or formatting happens until
    ''' CreaXMLFacturaElectronica runs.
    ''' </summary>
    Public Sub New(numeroConsecutivo As String, numeroClave As String, emisor As EmisorCH,
                   condicionVenta As String, plazoCredito As String, medioPago As String,
                   ByVal dsDetalle As DataSet, codigoMoneda As String, tipoCambio As Decimal,
                   TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal,
                   TotalGravado As Decimal, TotalExento As Decimal, TotalVenta As Decimal,
                   TotalDescuentos As Decimal, TotalVentaNeta As Decimal, TotalImpuesto As Decimal,
                   TotalComprobante As Decimal, NumeroResolucion As String, FechaResolucion As String)

        pNumeroConsecutivo = numeroConsecutivo
        pNumeroClave = numeroClave
        pEmisor = emisor
        pCondicionVenta = condicionVenta
        pPlazoCredito = plazoCredito
        pMedioPago = medioPago
        '-------------------
        pdsDetalle = dsDetalle
        '-------------------
        pCodigoMoneda = codigoMoneda
        pTipoCambio = tipoCambio

        pTotalServGravados = TotalServGravados
        pTotalServExentos = TotalServExentos
        pTotalMercanciasGravadas = TotalMercanciasGravadas
        pTotalMercanciasExentas = TotalMercanciasExentas
        pTotalGravado = TotalGravado
        pTotalExento = TotalExento
        pTotalVenta = TotalVenta
        pTotalDescuentos = TotalDescuentos
        pTotalVentaNeta = TotalVentaNeta
        pTotalImpuesto = TotalImpuesto
        pTotalComprobante = TotalComprobante

        pNumeroResolucion = NumeroResolucion
        pFechaResolucion = FechaResolucion

    End Sub

    ''' <summary>
    ''' Each call builds a fresh writer, stream and document. Because FechaEmision is taken at build
    ''' time, two calls give different emission times.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try

            Dim xwDoc As XmlTextWriter
            Dim XMLDoc As XmlDocument
            m = New System.IO.MemoryStream
            xwDoc = New XmlTextWriter(m, System.Text.Encoding.UTF8)
            XMLDoc = New XmlDocument

            ' Leaves the writer flushed and the stream positioned at its end. That is why the seek
            ' below is required before loading.
            CrearXML_Cuerpo(xwDoc)

            m.Seek(0, System.IO.SeekOrigin.Begin)
            ' Load parses the text, so a malformed body or a missing Detalle table surfaces as an
            ' exception here or in the call above.
            XMLDoc.Load(m)

            ' The writer is closed only after Load has read the stream, because closing the writer
            ' also closes the stream.
            xwDoc.Close()

            Return XMLDoc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub CrearXML_Cuerpo(xd As XmlTextWriter)
        Try

            xd.WriteStartDocument()
            ' The root element gets a default namespace, an xsi prefix and a schemaLocation. After
            ' Load re-parses the text, every unprefixed child element falls under that default
            ' namespace.
            xd.WriteStartElement("tiquete")
            xd.WriteAttributeString("xmlns", "https://www.hacienda.go.cr/ATV/ComprobanteElectronico/docs/esquemas/2016/v4.1/tiqueteElectronico")
            xd.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            xd.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "https://www.hacienda.go.cr/ATV/ComprobanteElectronico/docs/esquemas/2016/v4.1/tiqueteElectronico https://www.hacienda.go.cr/ATV/ComprobanteElectronico/docs/esquemas/2016/v4.1/TiqueteElectronico.xsd")

            xd.WriteElementString("Clave", pNumeroClave)
            xd.WriteElementString("NumeroConsecutivo", pNumeroConsecutivo)
            ' Uses local time without an offset. "T" is not a format specifier, so it appears
            ' literally, e.g. "2024-03-05T14:07:09".
            xd.WriteElementString("FechaEmision", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            xd.WriteStartElement("Emisor")
            xd.WriteElementString("Nombre", pEmisor.Nombre)
            xd.WriteStartElement("Identificacion")
            xd.WriteElementString("Tipo", pEmisor.Identificacion_Tipo)
            xd.WriteElementString("Numero", pEmisor.Identificacion_Numero)
            xd.WriteEndElement()
            xd.WriteStartElement("Ubicacion")
            ' The location values are taken from the issuer's properties as they stand, one
            ' property per element.
            xd.WriteElementString("Provincia", pEmisor.Ubicacion_Direccion)
            xd.WriteElementString("Canton", pEmisor.Ubicacion_Ciudad)
            xd.WriteElementString("Distrito", pEmisor.Ubicacion_Comuna)
            xd.WriteEndElement()
            xd.WriteStartElement("Telefono")
            xd.WriteElementString("CodigoPais", pEmisor.Telefono_CodigoPais)
            xd.WriteElementString("NumTelefono", pEmisor.Telefono_Numero.ToString)
            xd.WriteEndElement()
            xd.WriteElementString("CorreoElectronico", pEmisor.CorreoElectronico)
            xd.WriteEndElement()
            '------------------
            xd.WriteElementString("CondicionVenta", pCondicionVenta)
            ' PlazoCredito is written only when the value is non-empty. The field must not be
            ' Nothing, since its Length is read.
            If pPlazoCredito.Length > 0 Then
                xd.WriteElementString("PlazoCredito", pPlazoCredito)
            End If
            xd.WriteElementString("MedioPago", pMedioPago)
            '------------------

            '------- se escribe el detalle
            xd.WriteStartElement("DetalleServicio")

            ' Requires a table named "Detalle" in the DataSet. Rows are emitted in table order,
            ' and a missing column raises an error while writing the row.
            For Each item As DataRow In pdsDetalle.Tables("Detalle").Rows
                xd.WriteStartElement("LineaDetalle")
                ' The line number is read from the CodigoDetalle column rather than counted here,
                ' so numbering depends on the data.
                xd.WriteElementString("NumeroLinea", item("CodigoDetalle").ToString)

                xd.WriteStartElement("Codigo")
                xd.WriteElementString("Tipo", item("CodigoTipo").ToString)
                xd.WriteElementString("Codigo", item("Codigo").ToString)
                xd.WriteEndElement()

                ' Cantidad is written with the row value's own ToString, without the decimal
                ' normalization used for the amounts.
                xd.WriteElementString("Cantidad", item("Cantidad_NoDecimal_14").ToString)
                xd.WriteElementString("UnidadMedida", item("UnidadMedida").ToString)
                xd.WriteElementString("Detalle", item("Detalle").ToString)
                ' Each amount is read as a number (Val, after a decimal comma becomes a dot), then
                ' formatted; a comma in the result becomes a dot, e.g. "1500,25" gives "1500.250".
                xd.WriteElementString("PrecioUnitario", String.Format("{0:#.000}", Val(item("PrecioUnitario").ToString.Replace(",", "."))).Replace(",", "."))
                ' "#.000" has no group separator, so large amounts carry no thousands marks, e.g.
                ' 1234567.8 gives "1234567.800".
                xd.WriteElementString("MontoTotal", String.Format("{0:#.000}", Val(item("MontoTotal").ToString.Replace(",", "."))).Replace(",", "."))
                ' Val reads only the leading number and always treats the dot as the decimal
                ' separator, so the comma is replaced first. MontoDescuento and NaturalezaDescuento are
                ' written together or not at all.
                If Val(item("Descuento").ToString.Replace(",", ".")) > 0 Then
                    xd.WriteElementString("MontoDescuento", String.Format("{0:#.000}", Val(item("Descuento").ToString.Replace(",", "."))).Replace(",", "."))
                    xd.WriteElementString("NaturalezaDescuento", item("Descripcion_Descuento").ToString)
                End If
                ' A DBNull cell turns into an empty string, and Val of that is 0, so a missing
                ' value is written as a zero amount.
                xd.WriteElementString("SubTotal", String.Format("{0:#.000}", Val(item("SubTotal").ToString.Replace(",", "."))).Replace(",", "."))

                xd.WriteStartElement("Impuesto")
                ' The tax code comes from the tmp_IVA column as text.
                xd.WriteElementString("Codigo", item("tmp_IVA").ToString)
                ' Tarifa keeps two decimals instead of three, e.g. 13 gives "13.00".
                xd.WriteElementString("Tarifa", String.Format("{0:#.00}", Val(item("TarifaIVA").ToString.Replace(",", "."))).Replace(",", "."))
                xd.WriteElementString("Monto", String.Format("{0:#.000}", Val(item("MontoIVA").ToString.Replace(",", "."))).Replace(",", "."))
                xd.WriteEndElement()  'Impuesto

                ' MontoTotalLinea is read from the Total column and is not derived from SubTotal
                ' and Monto here.
                xd.WriteElementString("MontoTotalLinea", String.Format("{0:#.000}", Val(item("Total").ToString.Replace(",", "."))).Replace(",", "."))

                xd.WriteEndElement()  ' LineaDetalle
            Next

            xd.WriteEndElement() ' DetalleServicio

            xd.WriteStartElement("ResumenFactura")
            xd.WriteElementString("CodigoMoneda", pCodigoMoneda)
            ' The invariant culture yields a dot decimal separator without the comma replacement
            ' the other amounts need.
            xd.WriteElementString("TipoCambio", pTipoCambio.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ' String.Format uses the current culture, so a comma-decimal culture first gives
            ' "250,500", which the Replace turns into "250.500".
            xd.WriteElementString("TotalServGravados", String.Format("{0:#.000}", pTotalServGravados).Replace(",", "."))
            xd.WriteElementString("TotalServExentos", String.Format("{0:#.000}", pTotalServExentos).Replace(",", "."))
            xd.WriteElementString("TotalMercanciasGravadas", String.Format("{0:#.000}", pTotalMercanciasGravadas).Replace(",", "."))
            xd.WriteElementString("TotalMercanciasExentas", String.Format("{0:#.000}", pTotalMercanciasExentas).ToString.Replace(",", "."))
            xd.WriteElementString("TotalGravado", String.Format("{0:#.000}", pTotalGravado).Replace(",", "."))
            xd.WriteElementString("TotalExento", String.Format("{0:#.000}", pTotalExento).Replace(",", "."))
            xd.WriteElementString("TotalVenta", String.Format("{0:#.000}", pTotalVenta).Replace(",", "."))
            xd.WriteElementString("TotalDescuentos", String.Format("{0:#.000}", pTotalDescuentos).Replace(",", "."))
            xd.WriteElementString("TotalVentaNeta", String.Format("{0:#.000}", pTotalVentaNeta).Replace(",", "."))
            xd.WriteElementString("TotalImpuesto", String.Format("{0:#.000}", pTotalImpuesto).Replace(",", "."))
            xd.WriteElementString("TotalComprobante", String.Format("{0:#.000}", pTotalComprobante).Replace(",", "."))
            xd.WriteEndElement()

            xd.WriteStartElement("Normativa")
            ' The resolution number and date are written as the strings received, with no date
            ' formatting.
            xd.WriteElementString("NumeroResolucion", pNumeroResolucion)
            xd.WriteElementString("FechaResolucion", pFechaResolucion)
            xd.WriteEndElement()


            ' Closes the tiquete root. Every earlier WriteStartElement has a matching
            ' WriteEndElement, which keeps the output well-formed for Load.
            xd.WriteEndElement()

            xd.WriteEndDocument()
            ' Pushes the buffered text into the memory stream. Without it,
            ' CreaXMLFacturaElectronica could rewind and parse an incomplete document.
            xd.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
