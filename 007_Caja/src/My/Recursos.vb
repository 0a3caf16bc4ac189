' Holds string resources exposed as shared read-only properties, plus a property that builds a
' short WAV file in memory each time it is read. The string values are fixed when the class is
' first used; SQL pieces and separators are meant to be joined with table and column names into
' statements. Every read of Alarm10 returns a new stream positioned at its start, so each caller
' gets an independent copy to play and dispose.
Namespace My.Resources

    ' Los recursos de texto de la parte: nombres de tablas y columnas (los de CLIENTES y factura como los da el
    ' esquema), palabras de SQL y separadores, el formato de los importes.
    Friend NotInheritable Class Recursos
        Friend Shared ReadOnly Property Cabecera_de_Documento As String = "CabeceraDocumento"
        Friend Shared ReadOnly Property Cantidad_Producto As String = "Cantidad"
        Friend Shared ReadOnly Property Clientes As String = "CLIENTES"
        Friend Shared ReadOnly Property Codigo_de_Producto As String = "CodigoProducto"
        ''' <summary>
        ''' Read as a .NET custom numeric format, "0.00" keeps at least one integer digit and
        ''' exactly two decimals: 5 becomes 5.00 and 3.456 becomes 3.46.
        ''' </summary>
        Friend Shared ReadOnly Property ConstNumero As String = "0.00"
        Friend Shared ReadOnly Property Descuento As String = "Descuento"
        Friend Shared ReadOnly Property Devuelto_en_Efectivo As String = "DevueltoEfectivo"
        Friend Shared ReadOnly Property Dinero_Depositado As String = "DineroDepositado"
        Friend Shared ReadOnly Property Entrega_Efectivo As String = "EntregaEfectivo"
        Friend Shared ReadOnly Property Entrega_Tarjeta As String = "EntregaTarjeta"
        Friend Shared ReadOnly Property [Equal] As String = "="
        Friend Shared ReadOnly Property Equivalencia_para_Cantidad As String = "EquivalenciaCantidad"
        Friend Shared ReadOnly Property EsUnTicketRegalo As String = "EsTicketRegalo"
        Friend Shared ReadOnly Property Es_Boleta As String = "EsBoleta"
        Friend Shared ReadOnly Property FACTURA_EMPRESA_INTERNET As String = "FacturaEmpresaInternet"
        Friend Shared ReadOnly Property FACTURA_USO_INTERNET As String = "FacturaUsoInternet"
        Friend Shared ReadOnly Property FacDeposito_FECHA_TOTAL As String = "FechaTotal"
        Friend Shared ReadOnly Property Factura As String = "factura"
        Friend Shared ReadOnly Property FacturaDeposito As String = "FacturaDeposito"
        Friend Shared ReadOnly Property FacturaDeta As String = "FacturaDeta"
        Friend Shared ReadOnly Property Fecha_del_Dia As String = "Fecha"
        Friend Shared ReadOnly Property Fecha_registro As String = "FechaRegistro"
        Friend Shared ReadOnly Property Forma_de_Pago As String = "FormaPago"
        Friend Shared ReadOnly Property Hora_del_Dia As String = "Hora"
        Friend Shared ReadOnly Property Identificador As String = "Identificador"
        Friend Shared ReadOnly Property Importe_Facturado As String = "ImporteFacturado"
        Friend Shared ReadOnly Property MovimientoStock As String = "MovimientoStock"
        Friend Shared ReadOnly Property Num_Factura_Abono As String = "NumFacturaAbono"
        Friend Shared ReadOnly Property Num_de_Boucher As String = "NumBoucher"
        Friend Shared ReadOnly Property Num_de_Caja As String = "NumCaja"
        Friend Shared ReadOnly Property Num_de_Deposito As String = "NumDeposito"
        Friend Shared ReadOnly Property Num_de_Empresa As String = "NumEmpresa"
        Friend Shared ReadOnly Property Num_de_Factura As String = "numfactura"
        ''' <summary>
        ''' Num_de_Presupuesto and Num_presupuesto hold the same text, so changing one leaves the
        ''' other as it was.
        ''' </summary>
        Friend Shared ReadOnly Property Num_de_Presupuesto As String = "NumPresupuesto"
        Friend Shared ReadOnly Property Num_de_Terminal As String = "NumTerminal"
        Friend Shared ReadOnly Property Num_del_Abono As String = "NumAbono"
        Friend Shared ReadOnly Property Num_del_Cliente As String = "Codigo"
        Friend Shared ReadOnly Property Num_del_Empleado As String = "NumEmpleado"
        Friend Shared ReadOnly Property Num_presupuesto As String = "NumPresupuesto"
        Friend Shared ReadOnly Property Precio_Producto As String = "Precio"
        Friend Shared ReadOnly Property Producto As String = "Producto"
        ''' <summary>
        ''' The SQL pieces carry their own spaces, so they concatenate directly: Select_Todo &amp;
        ''' Clientes gives "SELECT * FROM CLIENTES".
        ''' </summary>
        Friend Shared ReadOnly Property Select_Todo As String = "SELECT * FROM "
        Friend Shared ReadOnly Property Servicio_Metalico As String = "ServicioMetalico"
        Friend Shared ReadOnly Property [Set] As String = " SET "
        Friend Shared ReadOnly Property Stock_Menos As String = "-"
        Friend Shared ReadOnly Property Tipo_Cliente As String = "TipoCliente"
        Friend Shared ReadOnly Property Tipo_Material As String = "TipoMaterial"
        Friend Shared ReadOnly Property Tipo_Movimiento As String = "TipoMovimiento"
        Friend Shared ReadOnly Property Tipo_de_Cambio As String = "TipoCambio"
        Friend Shared ReadOnly Property Total_Anterior As String = "TotalAnterior"
        Friend Shared ReadOnly Property Values As String = " VALUES "
        Friend Shared ReadOnly Property [Where] As String = " WHERE "
        Friend Shared ReadOnly Property parentesis_izq As String = "("
        Friend Shared ReadOnly Property separador_campos As String = ","
        Friend Shared ReadOnly Property servicio_de_mensajeria As String = "ServicioMensajeria"
    End Class

    ' El sonido de aviso del lector de códigos (Alarm10.wav) no está en el repositorio: en su lugar, un WAV en
    ' silencio de una décima de segundo.
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property Alarm10 As Global.System.IO.Stream
            Get
                ' At 8000 samples per second, 800 one-byte samples last 800 / 8000 = 0.1 s, and
                ' the data chunk is 800 bytes.
                Dim muestras As Integer = 800
                Dim datos As New Global.System.IO.MemoryStream()
                ' The writer is never closed, because closing a BinaryWriter also closes the
                ' MemoryStream it writes to, which the property still has to return.
                Dim w As New Global.System.IO.BinaryWriter(datos)
                ' The RIFF size counts everything after this field: 4 bytes of "WAVE", 24 of the
                ' fmt chunk and 8 of the data header make 36, so 836 for 800 samples. BinaryWriter
                ' writes each Integer as 4 little-endian bytes, as WAV expects.
                w.Write(Global.System.Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + muestras)
                ' The fmt chunk body is 16 bytes, then format 1 (PCM) and 1 channel, each as a
                ' 2-byte Short.
                w.Write(Global.System.Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
                ' Sample rate 8000 and byte rate 8000 (8000 × 1 channel × 1 byte), block align 1
                ' and 8 bits per sample.
                w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
                w.Write(Global.System.Text.Encoding.ASCII.GetBytes("data")) : w.Write(muestras)
                ' 8-bit PCM samples are unsigned, so 128 is the midpoint and every sample is
                ' silence.
                For i As Integer = 1 To muestras : w.Write(CByte(128)) : Next
                ' Rewinding lets a reader start at the RIFF header; left at the end, the stream
                ' would yield no bytes.
                datos.Position = 0
                Return datos
            End Get
        End Property
    End Module

End Namespace
