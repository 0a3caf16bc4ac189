' Builds an electronic invoice XML document (root element FacturaElectronica) from values handed
' to the constructor and returns it as an XmlDocument. The constructor only stores its arguments
' in fields. CreaXMLFacturaElectronica opens a fresh memory stream and an XmlTextWriter, then has
' RaizXMLFacturaElectronica stream every element in a fixed order and flush. It then rewinds the
' stream and loads it into the XmlDocument it returns. The memory stream field is the state the
' two methods share, and the flush must happen before the rewind and load.
Imports System.Xml

Public Class FacturaElectronicaCR

    Dim xmldoc As XmlDocument
    ''' <summary>
    ''' Holds the bytes produced by the writer; it is replaced with a new stream on every call to
    ''' CreaXMLFacturaElectronica.
    ''' </summary>
    Dim msEspera As System.IO.MemoryStream
    Dim vNumeroConsecutivo As String = ""
    Dim vNumeroClave As String = ""
    Dim vEmisor As EmisorCR
    Dim vReceptor As ReceptorCR
    Dim vCondicionVenta As String = ""
    ''' <summary>
    ''' An empty string leaves out the PlazoCredito element. The value must not be Nothing, because
    ''' its Length is read.
    ''' </summary>
    Dim vPlazoCredito As String = ""
    Dim vMedioPago As String = ""
    ''' <summary>
    ''' Must contain a table named "DetalleServicio" with every column the detail loop reads by
    ''' name; a missing table or column raises an exception while writing.
    ''' </summary>
    Dim vDetalleDocumento As DataSet
    Dim vCodigoMoneda As String = ""


    ''' <summary>
    ''' Written with the invariant culture and no fixed number of decimals, so 540.5 is written as
    ''' "540.5".
    ''' </summary>
    Dim vTipoCambio As Decimal

    ''' <summary>
    ''' These totals are written exactly as given; nothing here recomputes them from the detail
    ''' rows.
    ''' </summary>
    Dim vTotalServGravados As Decimal
    Dim vTotalServExentos As Decimal
    Dim vTotalMercanciasGravadas As Decimal
    Dim vTotalMercanciasExentas As Decimal
    Dim vTotalGravado As Decimal
    Dim vTotalExento As Decimal
    Dim vTotalVenta As Decimal
    Dim vTotalDescuentos As Decimal
    Dim vTotalVentaNeta As Decimal
    Dim vTotalImpuesto As Decimal
    Dim vTotalComprobante As Decimal
    Dim vNumeroResolucion As String
    Dim vFechaResolucion As String


    ''' <summary>
    ''' Only stores the arguments; it does not validate them, and no XML is produced until
    ''' CreaXMLFacturaElectronica is called.
    ''' </summary>
    Public Sub New(numeroConsecutivo As String, numeroClave As String, emisor As EmisorCR, receptor As ReceptorCR,
                   condicionVenta As String, plazoCredito As String, medioPago As String, dsDetalle As DataSet,
                   codigoMoneda As String, tipoCambio As Decimal, TotalServGravados As Decimal, TotalServExentos As Decimal,
                   TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal, TotalGravado As Decimal,
                   TotalExento As Decimal, TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal,
                   TotalImpuesto As Decimal, TotalComprobante As Decimal, NumeroResolucion As String, FechaResolucion As String)

        vNumeroConsecutivo = numeroConsecutivo
        vNumeroClave = numeroClave
        vEmisor = emisor
        vReceptor = receptor
        vCondicionVenta = condicionVenta
        vPlazoCredito = plazoCredito
        vMedioPago = medioPago
        vDetalleDocumento = dsDetalle
        vCodigoMoneda = codigoMoneda
        vTipoCambio = tipoCambio
        vTotalServGravados = TotalServGravados
        vTotalServExentos = TotalServExentos
        vTotalMercanciasGravadas = TotalMercanciasGravadas
        vTotalMercanciasExentas = TotalMercanciasExentas
        vTotalGravado = TotalGravado
        vTotalExento = TotalExento
        vTotalVenta = TotalVenta
        vTotalDescuentos = TotalDescuentos
        vTotalVentaNeta = TotalVentaNeta
        vTotalImpuesto = TotalImpuesto
        vTotalComprobante = TotalComprobante
        vNumeroResolucion = NumeroResolucion
        vFechaResolucion = FechaResolucion
    End Sub

    ''' <summary>
    ''' Each call builds a new stream, writer and document. Any exception is shown in a message box
    ''' and then rethrown to the caller.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try

            Me.msEspera = New System.IO.MemoryStream
            Dim XmlTxtWriter As New XmlTextWriter(Me.msEspera, System.Text.Encoding.UTF8)
            Dim xmldoc As New XmlDocument

            ' RaizXMLFacturaElectronica flushes the writer at its end, so the stream holds the
            ' complete document before it is rewound below.
            Me.RaizXMLFacturaElectronica(XmlTxtWriter)

            ' The writer leaves the stream position at the end; without rewinding, Load would find
            ' no content and fail.
            Me.msEspera.Seek(0, System.IO.SeekOrigin.Begin)
            xmldoc.Load(Me.msEspera)
            XmlTxtWriter.Close()

            Return xmldoc
        Catch ex As Exception
            Dim result As MsgBoxResult = MsgBox(ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The order of calls fixes the element order in the output, and each WriteEndElement closes
    ''' the most recently opened element. Moving or dropping one breaks the nesting of everything
    ''' after it.
    ''' </summary>
    Private Sub RaizXMLFacturaElectronica(ByVal XmlWriter As XmlTextWriter)
        Try

            XmlWriter.WriteStartDocument()

            XmlWriter.WriteStartElement("FacturaElectronica")

            ' The namespace declarations are written as attributes on the root, so all child
            ' elements written later without a prefix fall in the default namespace given here.
            XmlWriter.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica")
            XmlWriter.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
            XmlWriter.WriteAttributeString("xsi:schemaLocation", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/FacturaElectronica_V.4.2.xsd")
            XmlWriter.WriteAttributeString("xmlns:ds", "http://www.w3.org/2000/09/xmldsig#")

            XmlWriter.WriteElementString("Clave", Me.vNumeroClave)
            XmlWriter.WriteElementString("NumeroConsecutivo", Me.vNumeroConsecutivo)
            ' Taken from the local clock at the moment of writing, as year-month-day, a literal T,
            ' then hours, minutes and seconds, with no fractions or time zone offset.
            XmlWriter.WriteElementString("FechaEmision", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))

            XmlWriter.WriteStartElement("Emisor")
            XmlWriter.WriteElementString("Nombre", Me.vEmisor.Nombre)

            XmlWriter.WriteStartElement("Identificacion")
            XmlWriter.WriteElementString("Tipo", Me.vEmisor.Identificacion_Tipo)
            XmlWriter.WriteElementString("Numero", Me.vEmisor.Identificacion_Numero)
            XmlWriter.WriteEndElement()

            XmlWriter.WriteStartElement("Ubicacion")
            XmlWriter.WriteElementString("Provincia", Me.vEmisor.Ubicacion_Provincia)
            XmlWriter.WriteElementString("Canton", Me.vEmisor.Ubicacion_Canton)
            XmlWriter.WriteElementString("Distrito", Me.vEmisor.Ubicacion_Distrito)
            XmlWriter.WriteElementString("Barrio", Me.vEmisor.Ubicacion_Barrio)
            XmlWriter.WriteElementString("OtrasSenas", Me.vEmisor.Ubicacion_OtrasSenas)
            XmlWriter.WriteEndElement()

            XmlWriter.WriteStartElement("Telefono")
            XmlWriter.WriteElementString("CodigoPais", Me.vEmisor.Telefono_CodigoPais)
            XmlWriter.WriteElementString("Numero", Me.vEmisor.Telefono_Numero.ToString())
            XmlWriter.WriteEndElement()

            XmlWriter.WriteElementString("CorreoElectronico", Me.vEmisor.CorreoElectronico)

            ' Closes Emisor. The Receptor block below has the same shape but no Ubicacion element.
            XmlWriter.WriteEndElement()
            XmlWriter.WriteStartElement("Receptor")
            XmlWriter.WriteElementString("Nombre", Me.vReceptor.Nombre)

            XmlWriter.WriteStartElement("Identificacion")
            XmlWriter.WriteElementString("Tipo", Me.vReceptor.Identificacion_Tipo)
            XmlWriter.WriteElementString("Numero", Me.vReceptor.Identificacion_Numero)
            XmlWriter.WriteEndElement()

            XmlWriter.WriteStartElement("Telefono")
            XmlWriter.WriteElementString("CodigoPais", Me.vReceptor.Telefono_CodigoPais)
            XmlWriter.WriteElementString("Numero", Me.vReceptor.Telefono_Numero.ToString())
            XmlWriter.WriteEndElement()

            XmlWriter.WriteElementString("CorreoElectronico", Me.vReceptor.CorreoElectronico)

            XmlWriter.WriteEndElement()

            XmlWriter.WriteElementString("CondicionVenta", Me.vCondicionVenta)

            If (Me.vPlazoCredito.Length > 0) Then
                XmlWriter.WriteElementString("PlazoCredito", Me.vPlazoCredito)
            End If

            XmlWriter.WriteElementString("MedioPago", Me.vMedioPago)

            XmlWriter.WriteStartElement("DetalleServicio")

            ' Writes one LineaDetalle per row, in the table's row order. NumeroLinea comes from
            ' the row rather than a counter, and an empty table gives an empty DetalleServicio
            ' element.
            For Each dRowDetalle As DataRow In Me.vDetalleDocumento.Tables("DetalleServicio").Rows
                XmlWriter.WriteStartElement("LineaDetalle")
                XmlWriter.WriteElementString("NumeroLinea", dRowDetalle("NumeroLinea").ToString())
                XmlWriter.WriteElementString("CodigoCABYS", dRowDetalle("CodigoCABYS").ToString())

                XmlWriter.WriteStartElement("CodigoComercial")
                XmlWriter.WriteElementString("Tipo", dRowDetalle("TipoCodigoComercial").ToString())
                XmlWriter.WriteElementString("Codigo", dRowDetalle("CodigoComercial").ToString())
                XmlWriter.WriteEndElement()

                ' Cantidad is written through ToString without the Val conversion, so it keeps
                ' whatever text the column value produces.
                XmlWriter.WriteElementString("Cantidad", dRowDetalle("Cantidad").ToString())

                XmlWriter.WriteElementString("UnidadMedida", dRowDetalle("UnidadMedida").ToString())
                XmlWriter.WriteElementString("Detalle", dRowDetalle("Detalle").ToString())
                ' A value is read as a number through Val, after its decimal comma becomes a dot, so
                ' "1500,25" is read as 1500.25; it is written with the invariant culture.
                XmlWriter.WriteElementString("PrecioUnitario", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("PrecioUnitario").ToString().Replace(",", "."))))

                XmlWriter.WriteElementString("MontoTotal", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("MontoTotal").ToString().Replace(",", "."))))

                ' The Descuento block is written only when the discount reads as more than zero.
                ' Val of an empty string is 0, so a blank or null cell omits it, and "0,00"
                ' becomes "0.00" and is also omitted.
                If Val(dRowDetalle("MontoDescuento").ToString().Replace(",", ".")) > 0 Then
                    XmlWriter.WriteStartElement("Descuento")
                    XmlWriter.WriteElementString("MontoDescuento", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("MontoDescuento").ToString().Replace(",", "."))))
                    XmlWriter.WriteElementString("NaturalezaDesc", dRowDetalle("NaturalezaDesc").ToString())
                    XmlWriter.WriteEndElement()
                End If

                XmlWriter.WriteElementString("SubTotal", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("SubTotal").ToString().Replace(",", "."))))
                XmlWriter.WriteElementString("BaseImponible", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("BaseImponible").ToString().Replace(",", "."))))

                XmlWriter.WriteStartElement("Impuesto")
                ' The tax code and rate code are written as their text; only Tarifa and the amount
                ' are converted to numbers.
                XmlWriter.WriteElementString("Codigo", dRowDetalle("CodigoImpuesto").ToString())
                XmlWriter.WriteElementString("CodigoTarifa", dRowDetalle("CodigoTarifa").ToString())
                ' Tarifa uses two decimals, unlike the five used for amounts, so "4,5" becomes
                ' "4.50".
                XmlWriter.WriteElementString("Tarifa", String.Format(CultureInfo.InvariantCulture, "{0:0.00}", Val(dRowDetalle("Tarifa").ToString().Replace(",", "."))))
                ' The Monto element takes its value from the column named MontoImpuesto.
                XmlWriter.WriteElementString("Monto", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("MontoImpuesto").ToString().Replace(",", "."))))
                XmlWriter.WriteEndElement()

                XmlWriter.WriteElementString("MontoTotalLinea", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Val(dRowDetalle("MontoTotalLinea").ToString().Replace(",", "."))))

                ' Closes LineaDetalle; the next closing call ends DetalleServicio after the last
                ' row.
                XmlWriter.WriteEndElement()
            Next

            XmlWriter.WriteEndElement()

            XmlWriter.WriteStartElement("ResumenFactura")
            XmlWriter.WriteElementString("CodigoMoneda", Me.vCodigoMoneda)
            XmlWriter.WriteElementString("TipoCambio", Me.vTipoCambio.ToString(CultureInfo.InvariantCulture))
            XmlWriter.WriteElementString("TotalServGravados", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalServGravados))
            XmlWriter.WriteElementString("TotalServExentos", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalServExentos))
            XmlWriter.WriteElementString("TotalMercanciasGravadas", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalMercanciasGravadas))
            ' Formats with the current culture and then turns every comma into a dot. Under a
            ' culture with a decimal comma, 1500.5 gives "1500,50000" and then "1500.50000".
            XmlWriter.WriteElementString("TotalMercanciasExentas", String.Format("{0:0.00000}", Me.vTotalMercanciasExentas).ToString().Replace(",", "."))
            XmlWriter.WriteElementString("TotalGravado", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalGravado))
            XmlWriter.WriteElementString("TotalExento", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalExento))
            XmlWriter.WriteElementString("TotalVenta", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalVenta))
            XmlWriter.WriteElementString("TotalDescuentos", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalDescuentos))
            XmlWriter.WriteElementString("TotalVentaNeta", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalVentaNeta))
            XmlWriter.WriteElementString("TotalImpuesto", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalImpuesto))
            ' Closes the summary totals with TotalComprobante, in the same five-decimal invariant
            ' form as the other totals.
            XmlWriter.WriteElementString("TotalComprobante", String.Format(CultureInfo.InvariantCulture, "{0:0.00000}", Me.vTotalComprobante))
            XmlWriter.WriteEndElement()

            XmlWriter.WriteStartElement("Normativa")
            ' The resolution number and date are written verbatim as given to the constructor.
            XmlWriter.WriteElementString("NumeroResolucion", Me.vNumeroResolucion)
            XmlWriter.WriteElementString("FechaResolucion", Me.vFechaResolucion)
            XmlWriter.WriteEndElement()

            ' Closes the FacturaElectronica root element opened at the start.
            XmlWriter.WriteEndElement()
            XmlWriter.WriteEndDocument()
            ' Flushing pushes any buffered output into the memory stream, which
            ' CreaXMLFacturaElectronica rewinds and loads right after this method returns.
            XmlWriter.Flush()

        Catch ex As Exception
            ' Passes the exception on to CreaXMLFacturaElectronica, which shows its message before
            ' rethrowing.
            Throw ex
        End Try
    End Sub

End Class
