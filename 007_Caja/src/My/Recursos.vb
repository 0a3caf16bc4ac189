Namespace My.Resources

    ' Los recursos de texto de la parte (nombres de tablas y columnas, palabras de SQL, separadores): su
    ' Recursos.resx no está en el repositorio, así que sus valores no están aquí: cada uno vale String.Empty.
    Friend NotInheritable Class Recursos
        Friend Shared ReadOnly Property Cabecera_de_Documento As String = String.Empty
        Friend Shared ReadOnly Property Cantidad_Producto As String = String.Empty
        Friend Shared ReadOnly Property Clientes As String = String.Empty
        Friend Shared ReadOnly Property Codigo_de_Producto As String = String.Empty
        Friend Shared ReadOnly Property ConstNumero As String = String.Empty
        Friend Shared ReadOnly Property Descuento As String = String.Empty
        Friend Shared ReadOnly Property Devuelto_en_Efectivo As String = String.Empty
        Friend Shared ReadOnly Property Dinero_Depositado As String = String.Empty
        Friend Shared ReadOnly Property Entrega_Efectivo As String = String.Empty
        Friend Shared ReadOnly Property Entrega_Tarjeta As String = String.Empty
        Friend Shared ReadOnly Property [Equal] As String = String.Empty
        Friend Shared ReadOnly Property Equivalencia_para_Cantidad As String = String.Empty
        Friend Shared ReadOnly Property EsUnTicketRegalo As String = String.Empty
        Friend Shared ReadOnly Property Es_Boleta As String = String.Empty
        Friend Shared ReadOnly Property FACTURA_EMPRESA_INTERNET As String = String.Empty
        Friend Shared ReadOnly Property FACTURA_USO_INTERNET As String = String.Empty
        Friend Shared ReadOnly Property FacDeposito_FECHA_TOTAL As String = String.Empty
        Friend Shared ReadOnly Property Factura As String = String.Empty
        Friend Shared ReadOnly Property FacturaDeposito As String = String.Empty
        Friend Shared ReadOnly Property FacturaDeta As String = String.Empty
        Friend Shared ReadOnly Property Fecha_del_Dia As String = String.Empty
        Friend Shared ReadOnly Property Fecha_registro As String = String.Empty
        Friend Shared ReadOnly Property Forma_de_Pago As String = String.Empty
        Friend Shared ReadOnly Property Hora_del_Dia As String = String.Empty
        Friend Shared ReadOnly Property Identificador As String = String.Empty
        Friend Shared ReadOnly Property Importe_Facturado As String = String.Empty
        Friend Shared ReadOnly Property MovimientoStock As String = String.Empty
        Friend Shared ReadOnly Property Num_Factura_Abono As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Boucher As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Caja As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Deposito As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Empresa As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Factura As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Presupuesto As String = String.Empty
        Friend Shared ReadOnly Property Num_de_Terminal As String = String.Empty
        Friend Shared ReadOnly Property Num_del_Abono As String = String.Empty
        Friend Shared ReadOnly Property Num_del_Cliente As String = String.Empty
        Friend Shared ReadOnly Property Num_del_Empleado As String = String.Empty
        Friend Shared ReadOnly Property Num_presupuesto As String = String.Empty
        Friend Shared ReadOnly Property Precio_Producto As String = String.Empty
        Friend Shared ReadOnly Property Producto As String = String.Empty
        Friend Shared ReadOnly Property Select_Todo As String = String.Empty
        Friend Shared ReadOnly Property Servicio_Metalico As String = String.Empty
        Friend Shared ReadOnly Property [Set] As String = String.Empty
        Friend Shared ReadOnly Property Stock_Menos As String = String.Empty
        Friend Shared ReadOnly Property Tipo_Cliente As String = String.Empty
        Friend Shared ReadOnly Property Tipo_Material As String = String.Empty
        Friend Shared ReadOnly Property Tipo_Movimiento As String = String.Empty
        Friend Shared ReadOnly Property Tipo_de_Cambio As String = String.Empty
        Friend Shared ReadOnly Property Total_Anterior As String = String.Empty
        Friend Shared ReadOnly Property Values As String = String.Empty
        Friend Shared ReadOnly Property [Where] As String = String.Empty
        Friend Shared ReadOnly Property parentesis_izq As String = String.Empty
        Friend Shared ReadOnly Property separador_campos As String = String.Empty
        Friend Shared ReadOnly Property servicio_de_mensajeria As String = String.Empty
    End Class

    ' El sonido de aviso del lector de códigos (Alarm10.wav) no está en el repositorio: en su lugar, un WAV en
    ' silencio de una décima de segundo.
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property Alarm10 As Global.System.IO.Stream
            Get
                Dim muestras As Integer = 800
                Dim datos As New Global.System.IO.MemoryStream()
                Dim w As New Global.System.IO.BinaryWriter(datos)
                w.Write(Global.System.Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + muestras)
                w.Write(Global.System.Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
                w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
                w.Write(Global.System.Text.Encoding.ASCII.GetBytes("data")) : w.Write(muestras)
                For i As Integer = 1 To muestras : w.Write(CByte(128)) : Next
                datos.Position = 0
                Return datos
            End Get
        End Property
    End Module

End Namespace
