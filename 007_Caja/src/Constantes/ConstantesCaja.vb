' Las constantes, enumeraciones y consultas que comparten los ficheros de la caja y que ningún fichero tenía.
' Sus valores no están en este repositorio (el código no los muestra y ninguna otra parte los tiene con el
' mismo nombre): cada una vale el valor vacío de su tipo (String.Empty, 0, False), y cada consulta devuelve
' String.Empty. Solo tienen valor las que lo dicen en el nombre (U_True) y las enumeraciones, numeradas en el
' orden en que las usa el código.

''' <summary>Textos y trozos de SQL de la venta.</summary>
Public NotInheritable Class ConstSQL
    Public Const scoma As String = ""
    Public Const txtPalo As String = ""
    Public Const vacio As String = ""
    Public Const quote As String = ""
    Public Const _and As String = ""
    Public Const whereId As String = ""
    Public Const igual As String = ""
    Public Const where As String = ""
    Public Const [select] As String = ""
    Public Const from As String = ""
    Public Const insert_into As String = ""
    Public Const titulo2 As String = ""
    Public Const lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo As String = ""
    Public Const lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo_titulo As String = ""
    Public Const encargo_noExpirar As String = ""
    Public Const encargo_estado_DEVUELTO_CAJA As String = ""
    Public Const donde_recogen As String = ""
    Public Const donde_recogen_casa As String = ""
    Public Const donde_recogen_jefes_depta As String = ""
    Public Const donde_recogen_herrera As String = ""
    Public Const descrip_encargo As String = ""
    Public Const descrip_encargo2 As String = ""
    Public Const cTiendaRioja As String = ""
    Public Const aLog As String = ""
    Public Const TBEncargos As String = ""
    Public Const LogModificacionesVentas As String = ""
    Public Const VentasCentral As String = ""
    Public Const InformesCentral As String = ""
    Public Const venta_no_transferida As String = ""
    Public Const vale_tipo_item As String = ""
    Public Const producto_tipo_item As String = ""
    Public Const noSerieTipoItem As String = ""
    Public Const Cids As String = ""
    Public Const CTipoItem As String = ""
    Public Const CColLinea As String = ""
    Public Const CColCodEmp As String = ""

    ''' <summary>La consulta del último encargo de una línea de venta.</summary>
    Public Shared Function cultimoIdEncargoFinEnLineaProd(numFactura As Object, linea As Object, almacen As Object, estado As String) As String
        Return String.Empty
    End Function
End Class

''' <summary>Las columnas de la rejilla del ticket, en el orden en que VentaItem las rellena.</summary>
Public Enum Enums_Grid_Tickets
    Codigo
    Item
    Precio
    Empleado
    Cantidad
    TotalLinea
    TipoImpuesto
    idIVADetalleFactura
    idDetalleFactura
    TextoItem
    TipoItem
    Devuelto
    idPromocion
    TotalSinIVA
    Impreso
    idImpuesto
    idItemVentaBD
    TipoItemVenta
    CodigoOperador
    OtroImpuestoCalculado
    TipoOtroImpuesto
    ImpuestoIncluido
    indice_Factura_Temp
    idFacturaConsumoPack
    indice_Detalle_Pack
    fila_vigente_dentro_pack_multiservicio
End Enum

''' <summary>Los contadores que se bloquean mientras se lee y se guarda el siguiente.</summary>
Public Enum _Bloqueos_IDs
    Facturas
    NumVenta
    NumeroConsumoBono
    NumeroTarjetaRegalo
    NumeroDineroDeposito
End Enum

''' <summary>Los parámetros de la tabla de parámetros que guardan esos contadores.</summary>
Public Enum _ParamatrosBD
    NumUltimaFactura
    NumVenta
    NumeroConsumoBono
    NumeroTarjetaRegalo
    NumeroDineroDeposito
End Enum

''' <summary>La tabla de parámetros de la venta, donde están sus contadores.</summary>
Public NotInheritable Class _Tablas
    Public Const parametros As String = "ParametrosBD"
End Class

''' <summary>Sus columnas: el nombre del parámetro (ValorParBD), su descripción y su valor.</summary>
Public NotInheritable Class _Columnas
    Public Const ValorParBD As String = "ValorParBD"
    Public Const DescrParBD As String = "DescrParBD"
    Public Const Valor As String = "Valor"
End Class

Public NotInheritable Class _FaTipo
    Public Const Realizada As String = "Realizada"
    Public Const Contrato As String = "Contrato"
End Class

Public NotInheritable Class _Estados_Bonos_Temporada
    Public Const Consumido As String = "Consumido"
End Class

Public NotInheritable Class _Estados_activaciones_TR
    Public Const Activada As String = "Activada"
End Class

Public NotInheritable Class _ConstantesSorteoSemanal_TiposSorteos
    Public Const Dados_Semana As String = "Dados_Semana"
    Public Const Web As String = "Web"
End Class

Public NotInheritable Class ModuloNombresBBDD_a_Minusculas
    Public Const temp_FacturaCabecera As String = ""
    Public Const DMClinico_Facturacion_Cerrada As String = ""
End Class

Public NotInheritable Class Tablas
    Public Const detaMod As String = ""
    Public Const cabeceraAbonos As String = ""
End Class

Public NotInheritable Class Campos
    Public Const numFacMod As String = ""
    Public Const precioFM As String = ""
End Class

Public NotInheritable Class Cadenas
    Public Const consultaUltimaModif1 As String = ""
    Public Const consultaUltimaModif2 As String = ""
    Public Const consultaDevolucion1 As String = ""
    Public Const consultaDevolucion2 As String = ""
End Class

Public NotInheritable Class clases
    Public Const Identificador_venta As String = ""
    Public Const Identificador_venta_sin_cliente As String = ""
End Class

Public NotInheritable Class ClaseCrucesConfTicket
    Public Const SumarImporteYBase As Boolean = False
End Class

Public NotInheritable Class Reagendar_Sin_Cita
    Public Const Gen_Incidencia_DEBUG As String = ""
End Class

Public NotInheritable Class clUtilidades
    Public Shared ReadOnly Property GetFormatoNumero As String = String.Empty
End Class

Public Enum TipoCuenta
    Arreglo
    Corte
    Producto
    Servicio
End Enum

Public Enum EtipoDocumento
    Boleta
End Enum

Public Enum EtipoFormaPago
    Vale
End Enum

Public Enum EnumFormaPago
    Efectivo
End Enum

Public Enum EnumNumSerieLibrador_factMascotas
    Cliente
    Empresa
End Enum

Public Enum Impuesto
    NONE
End Enum

''' <summary>Los sueltos: tablas, índices de columnas, tipos de línea, precios y separadores.</summary>
Public Module ConstantesCaja
    Public Const U_True As Boolean = True
    Public Const U_Siguiente As Integer = 1
    Public Const U_Array As Integer = 0
    Public Const NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS As Integer = 0
    Public Const UTILERIAS_NO_VALIDO As Integer = 0
    Public Const AUTONUMERO_NO_VALIDO As Integer = 0
    Public Const NOTA_CREDITO_V3 As Integer = 0
    Public Const NOTA_CREDITO_CON_VISOR As Integer = 0
    Public Const DINERO_DEPOSITADO_POR_DEFECTO As Double = 0
    Public Const EnumNumFactCerrada_Nula As Long = 0
    Public Const si As Integer = 0
    Public Const NumCaja As Integer = 0
    Public Const codProcLocal As Long = 0
    Public Const imp_IGIC As Double = 0
    Public Const FaPaEfectivo As Long = 0

    Public Const NombreTabla_DocumentosVentaCabecera As String = ""
    Public Const NombreTabla_DocumentosVentaDetalle As String = ""
    Public Const Tabla_Ticket_Actual_Cabecera As String = ""
    Public Const Tabla_Ticket_Actual_Detalles As String = ""
    ' Los contadores de bonos, abonos y pagos a cuenta son columnas de una sola fila de Contadores.
    Public Const COMMON_CONTADORES As String = "Contadores"
    Public Const CAJA_CONTADORBONOS As String = COMMON_CONTADORES
    Public Const CAJA_CONTADORABONOS As String = COMMON_CONTADORES
    Public Const CAJA_CONTADORPAGOSCUENTA As String = COMMON_CONTADORES
    Public Const CAJA_DEUDASCLIENTES As String = "DeudasClientes"
    Public Const CAJA_ABONOSCLIENTES As String = "AbonosClientes"
    Public Const CAJA_TARJETASREGALO As String = "TarjetasRegalo"
    Public Const CAJA_DINEROCUENTADEPOSITO As String = "DineroCuentaDeposito"
    Public Const CAJA_JORNADACAJA As String = "JornadaCaja"
    Public Const CAJA_EMPRESAS As String = "empresas"
    Public Const CAJA_BOLETAS As String = "Boletas"
    Public Const CAJA_FACTURAS As String = "Facturas"

    Public Const NumeroTextoBoleta As String = ""
    Public Const cModificacionVenta As String = ""
    Public Const cIncidenciaImprimir As String = ""
    Public Const cIncidenciaEnviarIdPeriferico As String = ""
    Public Const cIncidenciaDia As String = ""
    Public Const cCoincidencia As String = ""
    Public Const cActivado As String = ""
    Public Const cDesactivado As String = ""
    Public Const VentaNormal As String = ""
    Public Const ConstSeparadorCampos As String = ""
    Public Const ConstSeparadorFinColumnas As String = ""
    Public Const ConstFechaEnMinusculas As String = ""
    Public Const CondicionFormatearNumeroDecimales As Integer = 0
    Public Const aCodigoBarrasEmpleado As String = ""
    Public Const Identificador_venta As String = ""
    Public Const Identificador_venta_sin_cliente As String = ""

    Public Const TIPO_ITEM_ELEMENTO_TPV_NORMAL As String = ""
    Public Const TIPO_ITEM_ELEMENTO_TPV_PACK As String = ""
    Public Const TIPO_ITEM_ELEMENTO_TPV_CONSUMO_PACK As String = ""
    Public Const TIPO_ITEM_OTROS_PRODUCTOS_NORMAL As String = ""
    Public Const TIPO_ITEM_OTROS_PRODUCTOS_PACK As String = ""
    Public Const TIPO_ITEM_CITA_PEQ_NORMAL As String = ""
    Public Const TIPO_ITEM_CITA_PEQ_PACK As String = ""

    Public Const ID_Maquina_Producto_Hosteleria As String = ""
    Public Const ID_Precio_FamiliasCliente As String = ""
    Public Const ID_Precio_SuperFamilia As String = ""
    Public Const ID_TipoPrecio_Fijo As Integer = 0
    Public Const ID_TipoPrecio_Fijo_Regalo As Integer = 0
    Public Const ID_TipoPrecio_Sobrecargo As Integer = 0
    Public Const ID_TipoPrecio_Superfamilia As Integer = 0
    Public Const PRECIO_FIJO_REGALO_CERO As Double = 0
    Public Const ID_SinDescuento As Double = 0
    Public Const ID_SinDescuento2 As Integer = 0
    Public Const ID_DescuentoEstadoMarcador As Integer = 0
    Public Const ID_FilaVacia As Integer = 0
    Public Const ID_Venta_Principal As Double = 0
    Public Const ID_SinPack As Long = 0
    Public Const ID_SinFacturaConsumo As Long = 0
    Public Const ID_Sin_Dia_Pack As Integer = 0
    Public Const Grid_Codigo_Pack As Integer = 0
    Public Const Columna_Cantidad_Grid_Detalle_Ticket As Integer = 0

    Public Const CINDEX_IMPORTE As Integer = 0
    Public Const CINDEX_NUMHABITACION As Integer = 0
    Public Const CINDEX_IVA As Integer = 0
    Public Const CINDEX_IVA2 As Integer = 0
    Public Const CINDEX_IVAIMP As Integer = 0
    Public Const CINDEX_IVA2IMP As Integer = 0
    Public Const CINDEX_DESCUENTOIMP As Integer = 0
    Public Const CINDEX_CODIGO_PACK_CONSUMOBONO As Integer = 0

    ''' <summary>El nombre de cada contador en la tabla de parámetros: el de su valor en la enumeración.</summary>
    Public Function _ParBDs(parametro As _ParamatrosBD) As String
        Return parametro.ToString()
    End Function

    ''' <summary>Una fecha y hora escritas como texto para la base de datos (año-mes-día horas:minutos:segundos).</summary>
    Public Function FechaBD(fecha As Date) As String
        Return fecha.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ' El ajuste del sorteo semanal y las consultas de los contadores: cada una lee el valor (el próximo número) del
    ' contador que dice su nombre en la tabla de parámetros, con el nombre de columna que lee su llamador.
    Public Function _ConsultaBD_SorteoSemanal() As String
        Return "SELECT TipoSorteo, Url FROM SorteoSemanal"
    End Function
    Private Function ConsultaContador(parametro As _ParamatrosBD, columna As String) As String
        Return "SELECT " & _Columnas.Valor & " AS " & columna & " FROM " & _Tablas.parametros & " WHERE " & _Columnas.ValorParBD & " = '" & _ParBDs(parametro) & "'"
    End Function
    ' El tipo de factura solo va en la descripción del contador: las facturas de todos los tipos comparten el número.
    Public Function _ConsultaBD_UltimoFaReal(tipo As String) As String
        Return ConsultaContador(_ParamatrosBD.NumUltimaFactura, "NFaReal")
    End Function
    Public Function _ConsultaBD_UltimoFaReal_sin_ese_tipo(tipo As String) As String
        Return ConsultaContador(_ParamatrosBD.NumUltimaFactura, "NFaReal")
    End Function
    ''' <summary>La última factura hecha: la anterior a la que da el contador.</summary>
    Public Function _ConsultaBD_UltimoNFaReal() As String
        Return "SELECT MAX(NFaReal) FROM (SELECT " & _Columnas.Valor & " - 1 AS NFaReal FROM " & _Tablas.parametros & " WHERE " & _Columnas.ValorParBD & " = '" & _ParBDs(_ParamatrosBD.NumUltimaFactura) & "')"
    End Function
    Public Function _ConsultaBD_UltimoNVenta() As String
        Return ConsultaContador(_ParamatrosBD.NumVenta, "NumVenta")
    End Function
    Public Function _ConsultaBD_UltimoNumeroConsumoBono(estado As String) As String
        Return ConsultaContador(_ParamatrosBD.NumeroConsumoBono, "NumeroConsumoBono")
    End Function
    Public Function _ConsultaBD_UltimoNumeroActivacionesTRAumentado(estado As String) As String
        Return ConsultaContador(_ParamatrosBD.NumeroTarjetaRegalo, "NumeroTarjetaRegalo")
    End Function
    Public Function _ConsultaBD_UltimoNumeroDineroDepositoAumentado() As String
        Return ConsultaContador(_ParamatrosBD.NumeroDineroDeposito, "NumeroDineroDeposito")
    End Function
End Module
