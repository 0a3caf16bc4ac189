' Las constantes que leen las pantallas de la caja y que ningún fichero tenía: textos de avisos, separadores,
' nombres de tablas y columnas, tipos de línea y de consumo. Sus valores no están en este repositorio: cada una
' vale el valor vacío de su tipo; las enumeraciones van numeradas en el orden en que aparecen.

''' <summary>Las partes del Tag de un cliente (separadas por gSeparadorTagCliente).</summary>
Public Enum gTagCliente
    id_cliente
    codigo
End Enum

Public NotInheritable Class CGMA
    Public Const VALES_DESCUENTOS As String = ""
    Public Const TARJETAS_REGALO As String = ""
End Class

Public NotInheritable Class ACCS
    Public Const SimboloMoneda As String = ""
End Class

Public NotInheritable Class Idioma
    Public Const msg_NoModVtaCerrada As String = ""
    Public Const msg_AttencionTitulo As String = ""
End Class

Public NotInheritable Class MensajesVarios
    Public Const Consumos_Bonos As String = ""
    Public Const Dar_Consumo_PackSpa As String = ""
    Public Const Dar_Consumo_Bono As String = ""
End Class

Public NotInheritable Class TipoItem
    Public Const SERVICIO As Integer = 0
End Class

Public NotInheritable Class FormaPagoTipo
    Public Const btnPagoMixtoV As String = ""
End Class

Public NotInheritable Class BotonOpcionesVentaTipo
    Public Const btnPagaraVisaVenta As String = ""
End Class

Public Module ConstantesPantallas
    Public Const c_Separador As String = ""
    Public Const tipo_venta_producto_servicio As String = ""
    Public Const tipo_venta_producto_empleado As String = ""
    Public Const tabla_productos As String = ""
    Public Const tabla_productos_caja As String = ""
    Public Const BORDE_FORMULARIO As Integer = 0
    Public Const BAJADA_DE_PANELES As Integer = 0
    Public Const _longitudCodigosTEXT As Integer = 0
    Public Const _TABLA_VALES_DESCUENTO_APLICADOS As String = ""
    Public Const _TABLA_TARJETAREGALO As String = ""
    Public Const _DTO_ID As String = ""
    Public Const _DTO_APLICADO As String = ""
    Public Const _DTO_FECHA_UTILIZACION As String = ""
    Public Const _DTO_HORA_USUARIO_APLICA As String = ""
    Public Const _DTO_FACTURA_CONSUMIDORA As String = ""
    Public Const _DTO_FACTURA_BOLETA_CONSUMIDORA As String = ""
    Public Const _DTO_FACTURA_AUXILIAR As String = ""
    Public Const _DTO_FACTURA_AUXILIAR_BOLETA As String = ""
    Public Const _CLITARJETA_ID As String = ""
    Public Const _CLITARJETA_FACTURA_APLICADA As String = ""
    Public Const VERDADERO As String = ""
    Public Const Todo As String = ""
    Public Const Bono As String = ""
    Public Const Consumos_propios As String = ""
    Public Const Obsequios_recibidos As String = ""
    Public Const LC_Presupuesto As String = ""
    Public Const SIN_PERMISO_DE_ACCION As String = ""
    Public Const NO_VALIDO_CLIENTE_EMPLEADO As String = ""
    Public Const ID_NO_VALIDO As Long = 0
    Public Const CLIENTE_MOSTRADOR As Long = 0
    Public Const ClientePrivado As String = ""
    Public Const gEmpresaNombre As String = ""
    Public Const gTextoAdvertencia As String = ""
    Public Const gEstadoCerrada As String = ""
    Public Const gAVISO_NO_PERMITIDO_EN_CAJAS_CERRADAS As String = ""
    Public Const FORMA_PAGO_DEFECTO As String = ""
    Public Const FORMA_PAGO As String = ""
    Public Const Caja_Nombre_Formulario As String = ""
    Public Const GC_Si As String = ""
    Public Const MODULO As String = ""
    Public Const IDIOMA_DEFECTO As String = ""
    Public Const LCID_Defecto As Integer = 0
    Public Const LCID_Actual As Integer = 0

    ''' <summary>Los textos que el código pide por número: no están en este repositorio.</summary>
    Public Function S(numero As Integer) As String
        Return String.Empty
    End Function
End Module
