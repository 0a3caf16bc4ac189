Imports Utilidades

' Valores que los ficheros de la parte piden por número (StringTable, NumberTable) o por un nombre que quedó
' sin definir (STR_*, MSG_*, NOMTABLFPAGO*, las consultas ConsEmp y Consultas.CargarFPago...): sus valores
' no están en este repositorio; cada uno da el valor vacío de su tipo. Solo los nombres que dicen su valor
' (hbtFalse, hbtCero, Space10...) lo llevan.

Friend NotInheritable Class StringTable
    Friend Shared Function [Get](id As Integer) As String
        Return String.Empty
    End Function
    Friend Shared Function GetString(id As Integer) As String
        Return String.Empty
    End Function
End Class

Friend NotInheritable Class NumberTable
    Friend Shared Function GetNumber(id As Integer) As Integer
        Return 0
    End Function
End Class

Friend NotInheritable Class Consultas
    Friend Const CargarFPago As String = ""
End Class

Friend NotInheritable Class Accion
    Friend Enum AccionEnum
        TERMINAR_VENTA
    End Enum
End Class

Friend Enum TipoEmpleado
    Administrador
    Comercial
    Vendedor
End Enum

''' <summary>El tipo de documento de una venta en Cajas (CodigoTipoDocVenta: 2 es boleta, como en GuardarConsumoDinDep).</summary>
Friend Enum TipoDocVentaCaja
    Factura = 1
    Boleta = 2
End Enum

Friend Module Valores
    Friend Const _
        MSG_19_NombreDLL = "", MSG_20_Formato = "", MSG_Almacen = "", MSG_AperturaCodEmpleado = "",
        MSG_AperturaImportePago = "", MSG_Castellano = "", MSG_CierreFechaPago = "", MSG_CodEmpleadoMayuscula = "",
        MSG_CodEmpleadoPago = "", MSG_ComillaCierre = "", MSG_CommaSingleQuotationMark = "", MSG_DetallePago = "",
        MSG_EmpleadosPago = "", MSG_FechaPago = "", MSG_FechaPagoMayuscula = "", MSG_FormaDePagoMayuscula = "",
        MSG_FormatoFechaDNet = "", MSG_IdDetallePago = "", MSG_ImportePago = "", MSG_ImportePagoMayuscula = "",
        MSG_Pagos = "", MSG_SeparadorDecimalCodigo = "", MSG_SeparadorDecimalTablas = "", MSG_SinFormaPago = "",
        MSG_UpdateDetallePago = "", MSG_driverAccessConnection = "", MSG_driverDotNet = "", NOMTABLFPAGO1 = "",
        NOMTABLFPAGO2 = "", NOMTABLFPAGO3 = "", NOMTABLFPAGO4 = "", NOMTABLFPAGO5 = "", NOMTABLFPAGO6 = "",
        STR_BTN_TITULO = "", STR_COL_ELIMINAR_REGISTRO = "", STR_COL_IMPORTE = "", STR_COL_IMPRIMIR_RECIBO = "",
        STR_COL_MODIFICAR_DETALLE = "", STR_COL_MOTIVO = "", STR_COL_OBSERVACIONES = "", STR_ESPACIO_EN_BLANCO = "",
        STR_HT_Deudas = "", STR_LBL_ALBARANTEMPORADA = "", STR_LBL_CODIGODEUDA = "", STR_LBL_DESCRIPCION = "",
        STR_LBL_FECHA = "", STR_LBL_IDEMPRESA = "", STR_LBL_IMPORTE = "", STR_LBL_INCIDENCIA_FECHA = "",
        STR_LBL_INCIDENCIA_IMPORTE = "", STR_LBL_INCIDENCIA_MOTIVO = "", STR_LBL_INCIDENCIA_NUEVO_PAGO = "",
        STR_LBL_INCIDENCIA_RESPONSABLE = "", STR_LBL_PAGADO = "", STR_LBL_PAGO_MENOR_CONSIDERAR_PAGO = "",
        STR_OBSERVACIONES = "", STR_ORDEN_TCK_TOPCORDERS2 = "", STR_SEPARADOR_DOS_PUNTOS_ESPACIO = "", STR_TBL_DEUDAS = "",
        STR_TBL_HISTORICO_DETALLAR_PAGOS2 = "", STR_TBL_OBSERVACIONESGENERALES = "",
        STR_TIPO_MODIFICACION_ALTA_DEUDA = "", STR_TIPO_MODIFICACION_BAJA_DEUDA = "",
        STR_TIPO_MODIFICACION_BAJA_REGISTRO = "", STR_TIPO_MODIFICACION_IMPORTE_DEUDA = "", STR_TIPO_PAGO_DEUDA = "",
        STR_TXT_PARAM = "", STR_TXT_RAZON_SOCIAL_EMPRESA = "", STR_UNDER_SCORE = ""

    Friend Const ConsEmp As String = "", ColNotasArticulo As String = "", CodEmpNull As String = "", Vacio As String = "",
        Es As String = "", hbtSi As String = "", FormaPagoMixto As String = "", FormaPagoTarjeta As String = "", EfectivoOnline As String = "",
        Impresora As String = "", Puerto As String = "", DefectoIdioma As String = "", gUsuarioLZ As String = "", gPWDLZ As String = "",
        PSoporte As String = "", Usuario_Perfil_Cajero As String = ""
    Friend Const hbtGestion As Boolean = False, gUsarBDCentral As Boolean = False, Query As Boolean = False
    Friend Const hbtDecImpArt As Integer = 0, hbtFormaPagoDefecto As Integer = 0, NumeroNuevo As Integer = 0, hbtNumeroArticulosPanel As Integer = 0
    Friend ReadOnly NingunoSeleccionado As Object = Nothing
    Friend ReadOnly gColoresFondoPanelTactilDefecto As Color() = {}
    Friend ReadOnly clrFondoBotonTactilDefecto As Color, clrColorLetraBotonTactilDefecto As Color

    ' Los que dicen su valor en su nombre.
    Friend Const hbtFalse As Boolean = False, hbtTrue As Boolean = True, hbtCero As Integer = 0, NumeroCero As Integer = 0,
        hbtNoDescuento As Double = 0, Incremento As Integer = 1, Space10 As Integer = 10
    Friend Const hbtVisible As TriState = TriState.True, hbtNoVisible As TriState = TriState.False, hbtGroupDigitsTrue As TriState = TriState.True

    ''' <summary>Cifras decimales de los importes de artículo: las de CCOMERCIO (DEC_IMP_ART) que lee frmCobro.</summary>
    Friend dh_decimales_articulo As Integer = Holders.AppState.Decimales
End Module

''' <summary>El aviso por voz de deudas: su límite y si está activo, de la tabla variables.</summary>
Friend Module Varios
    Friend DeudaLimiteVoz As Decimal
    Friend vozDeudaActiva As Boolean

    ''' <summary>La consulta en el dialecto de la base de datos: ConexionBD ya la pasa al del servidor; en Access va como está.</summary>
    Friend Function Traducir(consulta As String) As String
        Return consulta
    End Function
End Module
