Imports Utilidades

' Las búsquedas por número (StringTable, NumberTable): sus valores no están en este repositorio y dan el valor vacío
' de su tipo. Los valores con nombre (STR_*, MSG_*, NOMTABLFPAGO*, las consultas ConsEmp y Consultas.CargarFPago...)
' llevan lo que su nombre y quien los lee piden: tablas y columnas como las nombra el SQL de la parte.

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
    Friend Const CargarFPago As String = "SELECT * FROM FORMAS_PAGO Where activo='S' AND consulta='S' order by orden"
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
    ' El detalle de un pago (DetallesPago) que frmModificarDetallePago cambia: las columnas de la fila elegida, la
    ' condición que la busca (NumeroDetallePago = n AND Fecha = '...' AND CodEmpleado = n AND Importe = n) y lo
    ' que graba; las formas de pago de FORMAS_PAGO, como las lee frmCobro.
    Friend Const _
        MSG_19_NombreDLL = ".", MSG_20_Formato = "dd/MM/yyyy", MSG_Almacen = "Almacen", MSG_AperturaCodEmpleado = " AND CodEmpleado = ",
        MSG_AperturaImportePago = " AND Importe = ", MSG_Castellano = "castellano", MSG_CierreFechaPago = "'", MSG_CodEmpleadoMayuscula = "CODEMPLEADO='",
        MSG_CodEmpleadoPago = "CodEmpleado", MSG_ComillaCierre = "'", MSG_CommaSingleQuotationMark = " AND Fecha = '", MSG_DetallePago = "DetallesPago",
        MSG_EmpleadosPago = "Empleado", MSG_FechaPago = "Fecha", MSG_FechaPagoMayuscula = "FECHA='", MSG_FormaDePagoMayuscula = "FORMAPAGO='",
        MSG_FormatoFechaDNet = "MM/dd/yyyy", MSG_IdDetallePago = "NumeroDetallePago", MSG_ImportePago = "Importe", MSG_ImportePagoMayuscula = "IMPORTE='",
        MSG_Pagos = "FormaPago", MSG_SeparadorDecimalCodigo = ".", MSG_SeparadorDecimalTablas = ",", MSG_SinFormaPago = "Sin forma de pago",
        MSG_UpdateDetallePago = "NumeroDetallePago = ", MSG_driverAccessConnection = "microsoft.ace.oledb", MSG_driverDotNet = "microsoft.jet.oledb",
        NOMTABLFPAGO1 = "FORMA", NOMTABLFPAGO2 = "TIPO", NOMTABLFPAGO3 = "ACTIVO", NOMTABLFPAGO4 = "ID", NOMTABLFPAGO5 = "CONSULTA", NOMTABLFPAGO6 = "COLOR_FONDO"

    ' Las deudas (Deudas_Devoluciones, su renglón num_renglon y su marca Pagada), las observaciones y el histórico de
    ' pagos, las columnas de la rejilla de pagos, los códigos de las incidencias y los textos que se muestran.
    Friend Const _
        STR_BTN_TITULO = "Clientes con deuda", STR_COL_ELIMINAR_REGISTRO = "eliminar", STR_COL_IMPORTE = "Importe", STR_COL_IMPRIMIR_RECIBO = "imprimir",
        STR_COL_MODIFICAR_DETALLE = "modificar", STR_COL_MOTIVO = "Motivo", STR_COL_OBSERVACIONES = "Observaciones", STR_ESPACIO_EN_BLANCO = " ",
        STR_HT_Deudas = "Tipo = 'DEUDA' ", STR_LBL_ALBARANTEMPORADA = "AlbaranTemporada", STR_LBL_CODIGODEUDA = "num_renglon = ", STR_LBL_DESCRIPCION = "Descripción",
        STR_LBL_FECHA = "Fecha", STR_LBL_IDEMPRESA = "IdEmpresa", STR_LBL_IMPORTE = "Importe", STR_LBL_INCIDENCIA_FECHA = "Fecha: ",
        STR_LBL_INCIDENCIA_IMPORTE = "Importe=", STR_LBL_INCIDENCIA_MOTIVO = "Motivo: rebaja del importe de la deuda.", STR_LBL_INCIDENCIA_NUEVO_PAGO = "Nuevo pago de la deuda ",
        STR_LBL_INCIDENCIA_RESPONSABLE = "Responsable: ", STR_LBL_PAGADO = "Pagada",
        STR_LBL_PAGO_MENOR_CONSIDERAR_PAGO = "El importe nuevo es menor que lo pendiente. ¿Se toma la diferencia como un pago?",
        STR_OBSERVACIONES = "Observaciones", STR_ORDEN_TCK_TOPCORDERS2 = "' ORDER BY Fecha DESC", STR_SEPARADOR_DOS_PUNTOS_ESPACIO = ": ", STR_TBL_DEUDAS = "Deudas_Devoluciones",
        STR_TBL_HISTORICO_DETALLAR_PAGOS2 = "Historico_DetallarPagos", STR_TBL_OBSERVACIONESGENERALES = "ObservacionesGenerales",
        STR_TIPO_MODIFICACION_ALTA_DEUDA = "ALTA_DEUDA", STR_TIPO_MODIFICACION_BAJA_DEUDA = "BAJA_DEUDA",
        STR_TIPO_MODIFICACION_BAJA_REGISTRO = "BAJA_REGISTRO", STR_TIPO_MODIFICACION_IMPORTE_DEUDA = "IMPORTE_DEUDA", STR_TIPO_PAGO_DEUDA = "PAGO_DEUDA",
        STR_TXT_PARAM = "Tabla = '", STR_TXT_RAZON_SOCIAL_EMPRESA = "RAZON_SOCIAL", STR_UNDER_SCORE = "_"

    ' Los empleados del panel del cobro, con los nombres de columna que lee (de la tabla Empleados).
    Friend Const ConsEmp As String = "SELECT IdEmpleado AS IDEMP, Codigo AS CODIGO, Nombre AS NOMBRE, Apellidos AS APELLIDO1, '' AS APELLIDO2, '' AS USR, '' AS PIN, Color AS COLORFONDO FROM Empleados"
    ' Las formas de pago por su ID de FORMAS_PAGO: 1 efectivo, 2 tarjeta, 3 mixto (4, el dinero en depósito de la caja).
    Friend Const EfectivoOnline As String = "1", FormaPagoTarjeta As String = "2", FormaPagoMixto As String = "3"
    ' "S" es sí en las marcas de la base (ComprasAlCredito, activo...); la consulta del cajetín selecciona el literal 1.
    Friend Const hbtSi As String = "S", Es As String = "1", Vacio As String = ""
    ' La columna de notas de artículo (el cobro de una deuda no la muestra), el empleado sin elegir, la impresora de
    ' tickets del puesto y su puerto, el idioma del diseño y el perfil del cajero (TipoEmpleado: vendedor).
    Friend Const ColNotasArticulo As String = "Notas", CodEmpNull As String = "NULL", Impresora As String = "TICKET", Puerto As String = "COM1",
        DefectoIdioma As String = "castellano", Usuario_Perfil_Cajero As String = "2"
    ' Sin base central: ni usuario ni contraseña de ella, ni tienda en los cambios del panel, ni migración.
    Friend Const gUsuarioLZ As String = "", gPWDLZ As String = "", PSoporte As String = "", gUsarBDCentral As Boolean = False, Query As Boolean = False
    ' El cobro de la caja, no el modo gestión.
    Friend Const hbtGestion As Boolean = False
    ' Dos decimales de artículo y la forma de pago 1 (efectivo) cuando CCOMERCIO no las da; cuatro colores de botón por
    ' defecto, los de cargarColorDefecto.
    Friend Const hbtDecImpArt As Integer = 2, hbtFormaPagoDefecto As Integer = 1, NumeroNuevo As Integer = 1, hbtNumeroArticulosPanel As Integer = 4
    ' El recuadro "ninguna forma de pago": el que no lleva valor.
    Friend ReadOnly NingunoSeleccionado As Object = Nothing
    Friend ReadOnly gColoresFondoPanelTactilDefecto As Color() = {Color.SteelBlue, Color.SeaGreen, Color.Peru, Color.SlateGray}
    Friend ReadOnly clrFondoBotonTactilDefecto As Color = Color.White, clrColorLetraBotonTactilDefecto As Color = Color.Black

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
