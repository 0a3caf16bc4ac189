' Las constantes que leen las pantallas de la caja: textos de avisos, códigos de vales y consumos, medidas de los
' paneles, el cliente de mostrador y el que no vale, los idiomas y las formas de pago que se muestran.

''' <summary>Las partes del Tag de un cliente (separadas por gSeparadorTagCliente).</summary>
Public Enum gTagCliente
    id_cliente
    codigo
End Enum

''' <summary>Los códigos de las observaciones finales (obs_finales_vales.ob_cod_vale) de vales y tarjetas regalo.</summary>
Public NotInheritable Class CGMA
    Public Const VALES_DESCUENTOS As String = "VALES_DESCUENTOS"
    Public Const TARJETAS_REGALO As String = "TARJETAS_REGALO"
End Class

Public NotInheritable Class ACCS
    Public Const SimboloMoneda As String = "€"
End Class

Public NotInheritable Class Idioma
    Public Const msg_NoModVtaCerrada As String = "No se puede modificar una venta cerrada."
    Public Const msg_AttencionTitulo As String = "Atención"
End Class

Public NotInheritable Class MensajesVarios
    Public Const Consumos_Bonos As String = "Consumos de bonos"
    Public Const Dar_Consumo_PackSpa As String = "Dar consumo de pack spa"
    Public Const Dar_Consumo_Bono As String = "Dar consumo de bono"
End Class

''' <summary>El tipo de artículo con el que la caja muestra la vista táctil (AppGlobals.TouchItemType).</summary>
Public NotInheritable Class TipoItem
    Public Const SERVICIO As Integer = 1
End Class

Public Module ConstantesPantallas
    ' Medidas, en puntos: el borde de la ventana y el paso con que se mueve el panel de la venta cerrada.
    Public Const BORDE_FORMULARIO As Integer = 4
    Public Const BAJADA_DE_PANELES As Integer = 5
    Public Const VERDADERO As String = "verdadero"
    ' Los tipos de artículo y los modos de consumo que la caja pasa a la búsqueda de artículos.
    Public Const Todo As String = "Todo"
    Public Const Bono As String = "Bono"
    Public Const Consumos_propios As String = "Consumos propios"
    Public Const Obsequios_recibidos As String = "Obsequios recibidos"
    Public Const LC_Presupuesto As String = "Presupuesto"
    Public Const SIN_PERMISO_DE_ACCION As String = "No tiene permiso para esta acción."
    ' Una devolución necesita un cliente: el Tag 0 es "sin cliente"; el de mostrador es el cliente 1.
    Public Const NO_VALIDO_CLIENTE_EMPLEADO As String = "Elija un cliente para la devolución."
    Public Const ID_NO_VALIDO As Long = 0
    Public Const CLIENTE_MOSTRADOR As Long = 1
    Public Const ClientePrivado As String = "PRIVADO"
    Public Const gEmpresaNombre As String = "Empresa"
    Public Const gTextoAdvertencia As String = "Advertencia"
    Public Const gEstadoCerrada As String = "cerrada"
    Public Const gAVISO_NO_PERMITIDO_EN_CAJAS_CERRADAS As String = "No está permitido en una venta cerrada."
    Public Const FORMA_PAGO_DEFECTO As String = "Forma de pago: Efectivo"
    Public Const FORMA_PAGO As String = "Forma de pago: "
    Public Const Caja_Nombre_Formulario As String = "Caja"
    Public Const GC_Si As String = "Si"
    ' La clave de los colores de una ventana: ensamblado, punto y tipo.
    Public Const MODULO As String = "."
    Public Const IDIOMA_DEFECTO As String = Utilidades.Comunes.COD_IDIOMA_DEFECTO
    ' Las culturas del español (tradicional y moderna), que no se traducen.
    Public Const LCID_Actual As Integer = 1034
    Public Const LCID_Defecto As Integer = 3082

    ''' <summary>Los textos que el código pide por número: no están en este repositorio.</summary>
    Public Function S(numero As Integer) As String
        Return String.Empty
    End Function
End Module
