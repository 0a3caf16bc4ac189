' Builds an electronic receipt as an XmlDocument from values given to the constructor plus the
' rows of a detail DataSet. The constructor only stores its arguments and computes or checks
' nothing, so every total must already be correct when it is passed in. CreaXMLFacturaElectronica
' opens an in-memory UTF-8 stream, has GeneraXmlFacturaElectronica write the whole tree into it,
' and then parses that stream back into a document. The emission date is read from the clock on
' each call, so two calls on the same instance produce different FechaEmision values.
Imports System.IO
Imports System.Xml

Public Class TiqueteElectronicoEC

    Dim mDoc As XmlDocument
    ''' <summary>
    ''' Replaced on each call to CreaXMLFacturaElectronica and shared with the writer that fills it;
    ''' it holds the bytes of the most recently generated document.
    ''' </summary>
    Dim ms As MemoryStream
    Dim mNumeroConsecutivo As String = ""
    Dim mNumeroClave As String = ""
    Dim mEmisor As EmisorEC
    Dim mCondicionVenta As String = ""
    Dim mPlazoCredito As String = ""
    Dim mMedioPago As String = ""
    ''' <summary>
    ''' Must contain a table named Detalle; each of its rows becomes one Linea element in the
    ''' output.
    ''' </summary>
    Dim mDstDetalle As DataSet
    Dim mCodigoMoneda As String = ""
    Dim mTipoCambio As Decimal

    Dim mTotalServGravados As Decimal
    Dim mTotalServExentos As Decimal
    Dim mTotalMercanciasGravadas As Decimal
    Dim mTotalMercanciasExentas As Decimal
    Dim mTotalGravado As Decimal
    Dim mTotalExento As Decimal
    Dim mTotalVenta As Decimal
    Dim mTotalDescuentos As Decimal
    Dim mTotalVentaNeta As Decimal
    Dim mTotalImpuesto As Decimal
    Dim mTotalComprobante As Decimal

    Dim mNumeroResolucion As String
    Dim mFechaResolucion As String

    ''' <summary>
    ''' Copies every argument into its field without validation; an emisor of Nothing is only
    ''' detected later, when generation reads its properties and throws.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String, ByVal numeroClave As String, ByVal emisor As EmisorEC,
                   ByVal condicionVenta As String, ByVal plazoCredito As String, ByVal medioPago As String, ByVal dsDetalle As DataSet,
                   ByVal codigoMoneda As String, ByVal tipoCambio As Decimal,
                   TotalServGravados As Decimal,
                   TotalServExentos As Decimal,
                   TotalMercanciasGravadas As Decimal,
                   TotalMercanciasExentas As Decimal,
                   TotalGravado As Decimal,
                   TotalExento As Decimal,
                   TotalVenta As Decimal,
                   TotalDescuentos As Decimal,
                   TotalVentaNeta As Decimal,
                   TotalImpuesto As Decimal,
                   TotalComprobante As Decimal,
                   NumeroResolucion As String, FechaResolucion As String)
        mNumeroConsecutivo = numeroConsecutivo
        mNumeroClave = numeroClave
        mEmisor = emisor
        mCondicionVenta = condicionVenta
        mPlazoCredito = plazoCredito
        mMedioPago = medioPago
        mDstDetalle = dsDetalle
        mCodigoMoneda = codigoMoneda
        mTipoCambio = tipoCambio

        mTotalServGravados = TotalServGravados
        mTotalServExentos = TotalServExentos
        mTotalMercanciasGravadas = TotalMercanciasGravadas
        mTotalMercanciasExentas = TotalMercanciasExentas
        mTotalGravado = TotalGravado
        mTotalExento = TotalExento
        mTotalVenta = TotalVenta
        mTotalDescuentos = TotalDescuentos
        mTotalVentaNeta = TotalVentaNeta
        mTotalImpuesto = TotalImpuesto
        mTotalComprobante = TotalComprobante

        mNumeroResolucion = NumeroResolucion
        mFechaResolucion = FechaResolucion

    End Sub

    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            ms = New MemoryStream()
            Dim w As XmlTextWriter = New XmlTextWriter(ms, System.Text.Encoding.UTF8)
            Dim doc As XmlDocument = New XmlDocument()

            GeneraXmlFacturaElectronica(w)
            ' After writing, the stream position sits at the end of the bytes; Load reads from the
            ' current position, so without rewinding it would find no root element and throw.
            Dim seekX As Long = ms.Seek(0, SeekOrigin.Begin)
            doc.Load(ms)

            ' Closing the writer after Load also closes the stream; the document already holds all
            ' its nodes, so it remains usable.
            w.Close()

            Return doc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub GeneraXmlFacturaElectronica(ByVal w As XmlTextWriter)
        Try
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            w.WriteAttributeString("xmlns", NombresEstaticos.FE2)
            w.WriteAttributeString("xmlns:xsi", NombresEstaticos.XSI2)

            '---- Inicio Emisor ----
            w.WriteStartElement("Emisor")
            ' Nombre and Identificacion are fixed text here; the emisor's name goes into
            ' NombreComercial instead.
            w.WriteElementString("Nombre", "N/A")
            w.WriteElementString("Identificacion", "N/A")
            w.WriteElementString("NombreComercial", mEmisor.Nombre)
            w.WriteElementString("Ubicacion", mEmisor.Ubicacion_Direccion)
            w.WriteElementString("Telefono", mEmisor.Telefono_Numero)
            w.WriteElementString("NumeroConsecutivo", mNumeroConsecutivo)
            w.WriteElementString("Tipo", "TE")
            w.WriteElementString("Serie", mEmisor.serie)
            w.WriteElementString("Sucursal", "")
            w.WriteEndElement()
            '---- Fin Emisor ----

            '---- Inicio de Cabecera
            '---- Inicio de Informacion del Comprobante
            w.WriteStartElement("InfoComprobante")
            ' Local time with no offset; the literal T separates the date from the time.
            w.WriteElementString("FechaEmision", System.DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            w.WriteElementString("Direccion", mEmisor.Ubicacion_Direccion)
            w.WriteElementString("Sucursal", "Smart Polar Bear")
            w.WriteElementString("Almacen", "Smart Polar Bear")
            w.WriteElementString("Caja", "Smart Polar Bear")
            ' Decimal.ToString follows the current culture, so the Replace turns a comma decimal
            ' separator into a period, e.g. 1500,25 becomes 1500.25, while a culture that already
            ' uses a period is left unchanged. The same conversion is applied to every amount
            ' written below.
            w.WriteElementString("TotalVentaNeta", String.Format("{0:00000.00}", mTotalVentaNeta.ToString().Replace(",", ".")))

            ' IVDevuelto is filled from the discount total passed to the constructor.
            w.WriteElementString("IVDevuelto", String.Format("{0:00000.00}", mTotalDescuentos.ToString().Replace(",", ".")))
            w.WriteStartElement("MedioPago")
            w.WriteElementString("TipoMedioPago", "01")
            w.WriteElementString("Descripcion", "01")
            ' DadoRecibido repeats the net sale total, and the other payment fields are constant
            ' codes.
            w.WriteElementString("DadoRecibido", String.Format("{0:00000.00}", mTotalVentaNeta.ToString().Replace(",", ".")))
            w.WriteElementString("Vuelto", "01")
            w.WriteElementString("MedioPagoX", "01")
            w.WriteEndElement()
            w.WriteElementString("TotalComprobante", String.Format("{0:00000.00}", mTotalComprobante.ToString().Replace(",", ".")))
            w.WriteElementString("NumeroIdentificacionMedioPago", "001001000001")

            w.WriteEndElement()
            '---- Fin de Informacion del Comprobante


            '---- Inicio de Informacion de detalle del comprobante
            w.WriteStartElement("Detalle")
            ' Tables("Detalle") yields Nothing if the table is absent, which makes this loop
            ' throw; a missing column name throws when the row is read. A DBNull cell becomes an
            ' empty string through ToString, and an empty table leaves an empty Detalle element.
            For Each drDetalle As DataRow In mDstDetalle.Tables("Detalle").Rows
                w.WriteStartElement("Linea")
                w.WriteElementString("Codigo", drDetalle("Codigo").ToString())
                w.WriteElementString("NumeroLinea", drDetalle("NumeroLinea").ToString())
                ' The output tag TipoCodigo reads from the TipoCodigoComercial column, just as
                ' Subdescuento reads MontoDescuento and BaseImponible reads SubTotal.
                w.WriteElementString("TipoCodigo", drDetalle("TipoCodigoComercial").ToString())
                w.WriteElementString("Cantidad", drDetalle("Cantidad").ToString())
                w.WriteElementString("Detalle", drDetalle("Detalle").ToString())
                w.WriteElementString("PrecioUnitario", String.Format("{0:00000.00}", drDetalle("PrecioUnitario").ToString().Replace((","), (".")))) 'PRECIO
                w.WriteElementString("MontoTotal", String.Format("{0:00000.00}", drDetalle("MontoTotal").ToString().Replace((","), ("."))))
                w.WriteElementString("Subdescuento", String.Format("{0:00000.00}", drDetalle("MontoDescuento").ToString().Replace((","), ("."))))
                w.WriteElementString("BaseImponible", String.Format("{0:00000.00}", drDetalle("SubTotal").ToString().Replace((","), ("."))))

                w.WriteStartElement("Impuesto")
                w.WriteElementString("Codigo", drDetalle("CodigoImpuesto").ToString())
                w.WriteElementString("CodigoTarifa", drDetalle("CodigoTarifa").ToString())
                w.WriteElementString("Tarifa", String.Format("{0:00000.00}", drDetalle("TarifaImpuesto").ToString().Replace((","), ("."))))
                w.WriteElementString("Monto", String.Format("{0:00000.00}", drDetalle("MontoImpuesto").ToString().Replace((","), ("."))))

                ' Written before the Impuesto end tag, so it nests inside Impuesto; the next end
                ' call closes Impuesto and the one after it closes Linea.
                w.WriteElementString("MontoTotalLinea", String.Format("{0:00000.00}", drDetalle("MontoTotalLinea").ToString().Replace((","), ("."))))
                w.WriteEndElement()
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            '---- Fin de Informacion de detalle del comprobante
            '---- Fin de Cabecera


            '--- Fin de Detalle de Productos

            '---- Fin de Facturas Electrónicas

            w.WriteEndElement()

            ' WriteEndDocument also closes any element that is still open.
            w.WriteEndDocument()
            ' Flush pushes the writer's buffered output into the memory stream, so the caller
            ' reads a complete document after rewinding.
            w.Flush()
        Catch ex As Exception
            Throw ex

        End Try
    End Sub


End Class
