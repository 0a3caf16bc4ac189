' Builds an invoice as XML in memory from values fixed at construction. The constructor stores the
' issuer, the receiver, the totals and a DataSet of detail lines. CreaXMLFacturaElectronica has
' CreaDcumentoXML write these through an XmlTextWriter into a MemoryStream, then reloads that
' stream as an XmlDocument. Money amounts are turned into text and wrapped in four pipe characters
' on each side. One pass over the detail rows writes each LineaDetalle and also picks up the text
' that the authorization block later places in Autorizo.
Imports System.IO
Imports System.Xml
Imports System.Text
Imports Newtonsoft.Json


Public Class FacturaElectronicaCH

    Private Factura As XmlDocument

    ''' <summary>
    ''' Holds the stream of the latest CreaXMLFacturaElectronica call; each call replaces it with a
    ''' new stream.
    ''' </summary>
    Private msXml As MemoryStream



    Dim prmv_NumeroConsecutivo As String = ""
    Dim prmv_NumeroClave As String = ""

    ''' <summary>
    ''' Supplies the issuer's identification, phone, name, line of business and location text; it
    ''' must not be Nothing when the XML is generated, because the writer reads its members
    ''' directly.
    ''' </summary>
    Dim prmv_Emisor As EmisorCH

    ''' <summary>
    ''' Only its identification type and number reach the XML.
    ''' </summary>
    Dim prmv_Receptor As ReceptorCH

    Dim prmv_CondicionVenta As String = ""
    Dim prmv_PlazoCredito As String = ""
    Dim prmv_MedioPago As String = ""

    ''' <summary>
    ''' Must hold a table named "Lineas de detalle" with columns NumeroLinea, Codigo_Tipo,
    ''' Codigo_Numero, Cantidad, UnidadMedida, Detalle, PrecioUnitario and MontoTotal. A missing
    ''' table makes the detail loop fail on a null reference, and a missing column raises an
    ''' exception.
    ''' </summary>
    Dim prmv_DsDetalle As DataSet

    Dim prmv_CodigoMoneda As String = ""
    Dim prmv_TipoCambio As Decimal

    ''' <summary>
    ''' Totals are taken as given and never recomputed from the detail rows; those written out use
    ''' Decimal.ToString, so the current culture decides the decimal separator.
    ''' </summary>
    Dim prmv_TotalServGravados As Decimal
    Dim prmv_TotalServExentos As Decimal
    Dim prmv_TotalMercanciasGravadas As Decimal
    Dim prmv_TotalMercanciasExentas As Decimal
    Dim prmv_TotalGravado As Decimal
    Dim prmv_TotalExento As Decimal
    Dim prmv_TotalVenta As Decimal
    Dim prmv_TotalDescuentos As Decimal
    Dim prmv_TotalVentaNeta As Decimal
    Dim prmv_TotalImpuesto As Decimal
    Dim prmv_TotalComprobante As Decimal


    ''' <summary>
    ''' Written verbatim into Clave without any format check.
    ''' </summary>
    Dim prmv_NumeroResolucion As String
    Dim prmv_FechaResolucion As String

    ''' <summary>
    ''' Only stores the arguments and neither validates nor computes anything, so the caller must
    ''' make the totals agree with the DataSet rows.
    ''' </summary>
    Public Sub New(numeroConsecutivo As String, _
                   numeroClave As String, _
                   emisor As EmisorCH, _
                   receptor As ReceptorCH, _
                   condicionVenta As String, _
                   plazoCredito As String, _
                   medioPago As String, _
                   dsDetalle As DataSet, _
                   codigoMoneda As String, _
                   tipoCambio As Decimal, _
                   TotalServGravados As Decimal, _
                   TotalServExentos As Decimal, _
                   TotalMercanciasGravadas As Decimal, _
                   TotalMercanciasExentas As Decimal, _
                   TotalGravado As Decimal, _
                   TotalExento As Decimal, _
                   TotalVenta As Decimal, _
                   TotalDescuentos As Decimal, _
                   TotalVentaNeta As Decimal, _
                   TotalImpuesto As Decimal, _
                   TotalComprobante As Decimal, _
                    NumeroResolucion As String, _
                    FechaResolucion As String)

        Me.prmv_NumeroConsecutivo = numeroConsecutivo
        Me.prmv_NumeroClave = numeroClave

        Me.prmv_Emisor = emisor

        Me.prmv_Receptor = receptor

        Me.prmv_CondicionVenta = condicionVenta
        Me.prmv_PlazoCredito = plazoCredito
        Me.prmv_MedioPago = medioPago

        Me.prmv_DsDetalle = dsDetalle

        Me.prmv_CodigoMoneda = codigoMoneda
        Me.prmv_TipoCambio = tipoCambio

        Me.prmv_TotalServGravados = TotalServGravados
        Me.prmv_TotalServExentos = TotalServExentos
        Me.prmv_TotalMercanciasGravadas = TotalMercanciasGravadas
        Me.prmv_TotalMercanciasExentas = TotalMercanciasExentas
        Me.prmv_TotalGravado = TotalGravado
        Me.prmv_TotalExento = TotalExento
        Me.prmv_TotalVenta = TotalVenta
        Me.prmv_TotalDescuentos = TotalDescuentos
        Me.prmv_TotalVentaNeta = TotalVentaNeta
        Me.prmv_TotalImpuesto = TotalImpuesto
        Me.prmv_TotalComprobante = TotalComprobante


        Me.prmv_NumeroResolucion = NumeroResolucion
        Me.prmv_FechaResolucion = FechaResolucion


    End Sub

    ''' <summary>
    ''' Convierte la Factura a un XmlDocument
    ''' </summary>
    ''' <returns></returns>
    Public Function CreaXMLFacturaElectronica() As XmlDocument

        Try
            ' A fresh stream per call keeps a second call from appending to the first document.
            msXml = New MemoryStream()
            Dim xmlWriter As New XmlTextWriter(msXml, System.Text.Encoding.UTF8)
            Dim xmlDocument As New XmlDocument()

            ' The sub writes everything and flushes the writer, so the buffered output is in the
            ' stream before it is loaded.
            CreaDcumentoXML(xmlWriter)
            ' Writing leaves the position at the end of the stream; without this rewind, Load
            ' would find no content.
            msXml.Seek(0, SeekOrigin.Begin)
            xmlDocument.Load(msXml)

            ' Closing the writer after Load also closes msXml; the returned XmlDocument no longer
            ' depends on the stream.
            xmlWriter.Close()

            Return xmlDocument

        Catch ex As Exception
            ' Any failure, such as a missing detail table or column, propagates to the caller.
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Crea la estructura de la factura XML
    ''' </summary>
    ''' <param name="xmlWriter"></param>
    Private Sub CreaDcumentoXML(ByVal xmlWriter As XmlTextWriter)

        Try
            ' Writes the XML declaration, which names utf-8 because of the encoding passed to the
            ' writer.
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("FacturaElectronicaCH")
            xmlWriter.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica")
            xmlWriter.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
            xmlWriter.WriteAttributeString("xmlns:ds", "http://www.w3.org/2000/09/xmldsig#")
            xmlWriter.WriteAttributeString("xsi:schemaLocation", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica FacturaElectronica_V_4.2.xsd")
            xmlWriter.WriteAttributeString("Id", "Emisor")


            ' This element is opened here and never closed explicitly. Clave, Documento and
            ' everything after them therefore nest inside it until WriteEndDocument closes it
            ' together with the root.
            xmlWriter.WriteStartElement("ds:Signature")


            xmlWriter.WriteElementString("InfoAdicional", "Valor")


            xmlWriter.WriteStartElement("Clave")
            xmlWriter.WriteAttributeString("Id", "Emisor")

            xmlWriter.WriteElementString("TipoIdentificacion", Me.prmv_Emisor.Identificacion_Tipo)
            xmlWriter.WriteElementString("NumeroIdentificacion", Me.prmv_Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString("Telefono", Me.prmv_Emisor.Telefono_Numero)
            xmlWriter.WriteElementString("FechaResolucion", Me.prmv_FechaResolucion)
            xmlWriter.WriteElementString("NumeroResolucion", Me.prmv_NumeroResolucion)
            ' Local time with a literal T between date and time. Each DateTime.Now below reads the
            ' clock again, so timestamps in one document can differ if writing crosses a second
            ' boundary.
            xmlWriter.WriteElementString("FechaFirma", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))

            xmlWriter.WriteStartElement("Referencia")
            ' An empty string still produces the element, as an empty element rather than an
            ' omitted one.
            xmlWriter.WriteElementString("FechaEmision", "")
            xmlWriter.WriteElementString("Numero", Me.prmv_NumeroConsecutivo)
            xmlWriter.WriteEndElement() 'Referencia

            xmlWriter.WriteEndElement() 'Clave


            xmlWriter.WriteStartElement("Documento")
            xmlWriter.WriteAttributeString("Id", "Emisor")

            xmlWriter.WriteStartElement("Encabezado")
            xmlWriter.WriteElementString("InfoAdicional", "DatosEncabezado")

            xmlWriter.WriteStartElement("IdDocumento")

            xmlWriter.WriteStartElement("Emision")
            xmlWriter.WriteAttributeString("Folio", "")
            xmlWriter.WriteAttributeString("Version", "1")
            xmlWriter.WriteAttributeString("Fecha", DateTime.Now.ToString("yyyy-MM-dd"))
            xmlWriter.WriteEndElement() 'Emision


            xmlWriter.WriteStartElement("Emisor")

            ' The issuer's identification number is repeated here, in CodigoEmisor and twice in
            ' DatosAutorizacion.
            xmlWriter.WriteElementString("Identificacion", Me.prmv_Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString("RazonSocial", Me.prmv_Emisor.Nombre)
            xmlWriter.WriteElementString("Giro", Me.prmv_Emisor.Giro)
            xmlWriter.WriteElementString("CodigoEmisor", Me.prmv_Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString("CorreoElectronico", "")
            xmlWriter.WriteElementString("Ubicacion", Me.prmv_Emisor.Ubicacion_Direccion)
            xmlWriter.WriteElementString("Comuna", Me.prmv_Emisor.Ubicacion_Comuna)
            xmlWriter.WriteElementString("Ciudad", Me.prmv_Emisor.Ubicacion_Ciudad)
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("Receptor")

            xmlWriter.WriteElementString("TipoIdentificacion", Me.prmv_Receptor.Identificacion_Tipo)
            xmlWriter.WriteElementString("NumeroIdentificacion", Me.prmv_Receptor.Identificacion_Numero)
            ' The remaining receiver elements are always written empty.
            xmlWriter.WriteElementString("RazonSocial", "")
            xmlWriter.WriteElementString("Ubicacion", "")
            xmlWriter.WriteElementString("Telefono", "")
            xmlWriter.WriteElementString("CorreoElectronico", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("ResumenFactura")
            ' Any pipes in the number's text are stripped before it is wrapped in four pipes on
            ' each side, so the outer markers are the only pipes in the value; for example, a
            ' total of 1500.50 becomes ||||1500.50||||.
            xmlWriter.WriteElementString("TotalServGravados", String.Format("||||{0}||||", Me.prmv_TotalServGravados.ToString().Replace("|", "")))
            xmlWriter.WriteElementString("TotalServExentos", String.Format("||||{0}||||", Me.prmv_TotalServExentos.ToString().Replace("|", "")))
            xmlWriter.WriteElementString("TotalGravado", String.Format("||||{0}||||", Me.prmv_TotalGravado.ToString().Replace("|", "")))
            xmlWriter.WriteElementString("TotalComprobante", String.Format("||||{0}||||", Me.prmv_TotalComprobante.ToString().Replace("|", "")))
            xmlWriter.WriteEndElement()
            ' Closes IdDocumento, so the detail lines that follow are siblings of IdDocumento
            ' inside Encabezado.
            xmlWriter.WriteEndElement() 'IdDocumento

            ' Stays empty unless some detail row marks itself as tax.
            Dim vlv_TextoImpuesto As String = ""

            ' Rows are written in table order, and DBNull cells become empty text through
            ' ToString. An empty table writes no LineaDetalle and leaves the tax text empty.
            For Each dr As DataRow In Me.prmv_DsDetalle.Tables("Lineas de detalle").Rows
                xmlWriter.WriteStartElement("LineaDetalle")
                xmlWriter.WriteElementString("NumeroLinea", dr("NumeroLinea").ToString())

                xmlWriter.WriteStartElement("Codigo")
                xmlWriter.WriteElementString("Tipo", dr("Codigo_Tipo").ToString())
                xmlWriter.WriteElementString("Numero", dr("Codigo_Numero").ToString())
                xmlWriter.WriteEndElement()

                xmlWriter.WriteElementString("Cantidad", dr("Cantidad").ToString())
                xmlWriter.WriteElementString("UnidadMedida", dr("UnidadMedida").ToString())
                xmlWriter.WriteElementString("Detalle", dr("Detalle").ToString())
                ' Uses the same pipe wrapping as the summary totals, applied to the cell text; for
                ' example, a cell holding 250 becomes ||||250||||.
                xmlWriter.WriteElementString("PrecioUnitario", String.Format("||||{0}||||", dr("PrecioUnitario").ToString().Replace("|", "")))
                xmlWriter.WriteElementString("MontoTotal", String.Format("||||{0}||||", dr("MontoTotal").ToString().Replace("|", "")))

                xmlWriter.WriteEndElement()

                ' A row whose NumeroLinea is the text IMPUESTO is still written as a line above,
                ' and its UnidadMedida text is also kept for Autorizo; when several rows match,
                ' the last one wins.
                If dr("NumeroLinea").ToString() = "IMPUESTO" Then
                    vlv_TextoImpuesto = dr("UnidadMedida").ToString()
                End If

            Next


            ' Closes Encabezado, so the authorization block becomes its sibling inside Documento.
            xmlWriter.WriteEndElement() 'Encabezado


            xmlWriter.WriteStartElement("AutorizoNotaCreditoD270")
            xmlWriter.WriteAttributeString("Id", "Emisor")

            xmlWriter.WriteStartElement("DatosAutorizacion")
            xmlWriter.WriteElementString("Identificacion", Me.prmv_Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString("NumeroFisicoBoleta", "")
            xmlWriter.WriteElementString("Caja", "01")
            xmlWriter.WriteElementString("FechaEmision", DateTime.Now.ToString("yyyy-MM-dd"))
            xmlWriter.WriteElementString("IdentificacionEmisor", Me.prmv_Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString("NombreEmisor", Me.prmv_Emisor.Nombre)
            ' Carries the comprobante total in the same pipe-wrapped form used in ResumenFactura.
            xmlWriter.WriteElementString("DetalleServicio", String.Format("||||{0}||||", Me.prmv_TotalComprobante.ToString().Replace("|", "")))
            ' Empty when the loop found no IMPUESTO row.
            xmlWriter.WriteElementString("Autorizo", vlv_TextoImpuesto)

            xmlWriter.WriteStartElement("Otros")
            xmlWriter.WriteEndElement() 'Otros

            xmlWriter.WriteElementString("FechaAutorizacion", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))

            xmlWriter.WriteEndElement() 'DatosAutorizacion

            xmlWriter.WriteStartElement("Normativa")
            xmlWriter.WriteEndElement() 'Normativa


            xmlWriter.WriteElementString("TiempoRecepcion", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))

            xmlWriter.WriteEndElement() 'AutorizoNotaCreditoD270


            ' Closes every element still open, in order: Documento, the signature element and the
            ' root.
            xmlWriter.WriteEndDocument()

            ' Pushes buffered output into msXml so the caller can rewind the stream and load it.
            xmlWriter.Flush()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
