' Las constantes, enumeraciones y consultas que comparten los ficheros de la caja: trozos de SQL, tablas y columnas
' (las que da schema/basedatos.accdb/007_Caja*.sql), códigos de tipo y de precio, índices de la rejilla del ticket
' y textos de incidencias.

''' <summary>Textos y trozos de SQL de la venta.</summary>
Public NotInheritable Class ConstSQL
    Public Const scoma As String = ","
    Public Const txtPalo As String = " | "
    Public Const vacio As String = ""
    Public Const quote As String = "'"
    Public Const _and As String = " AND "
    Public Const whereId As String = "Id"
    Public Const igual As String = "="
    Public Const where As String = " WHERE "
    Public Const [select] As String = "SELECT "
    Public Const from As String = " FROM "
    Public Const insert_into As String = "INSERT INTO "
    Public Const titulo2 As String = ". Línea: "
    Public Const lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo As String = "AnularLineaVentaCerradaEnParalelo"
    Public Const lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo_titulo As String = "Línea anulada de una venta cerrada en otra caja, factura "
    ' Los encargos: la columna que los deja sin caducar, la del lugar de recogida y sus valores, su estado devuelto.
    Public Const encargo_noExpirar As String = "NoExpirar=1"
    Public Const encargo_estado_DEVUELTO_CAJA As String = "DEVUELTO_CAJA"
    Public Const donde_recogen As String = "DondeRecogen"
    Public Const donde_recogen_casa As String = "Casa"
    Public Const donde_recogen_jefes_depta As String = "Jefes de departamento"
    Public Const donde_recogen_herrera As String = "Herrera"
    Public Const descrip_encargo As String = "Encargo"
    Public Const descrip_encargo2 As String = "Encargo en tienda"
    Public Const cTiendaRioja As String = "RIOJA"
    Public Const aLog As String = " | Anulada el "
    Public Const TBEncargos As String = "Encargos"
    Public Const LogModificacionesVentas As String = "LogModificacionesVentas"
    Public Const VentasCentral As String = "VentasCentral"
    Public Const InformesCentral As String = "InformesCentral"
    Public Const venta_no_transferida As String = " //Venta no transferida a BD Central"
    ' Los tipos de línea de Facturas_Clientes_Temp.
    Public Const vale_tipo_item As String = "Vale"
    Public Const producto_tipo_item As String = "Producto"
    Public Const noSerieTipoItem As String = "NumeroSerie"
    ' Las columnas de la línea del ticket (frm_Caja.grid_Detalles) que identifican la línea anulada.
    Public Const Cids As String = "id"
    Public Const CTipoItem As String = "Tipo"
    Public Const CColLinea As String = "linea"
    Public Const CColCodEmp As String = "cod_empleado"

    ''' <summary>La consulta del último encargo devuelto de una línea de venta: su Id, el mayor.</summary>
    Public Shared Function cultimoIdEncargoFinEnLineaProd(numFactura As Object, linea As Object, almacen As Object, estado As String) As String
        Return "(SELECT MAX(Id) FROM " & TBEncargos & " WHERE Fact_Num = " & numFactura & " AND Linea = " & linea &
               " AND Almacen = '" & Replace(CStr(almacen), "'", "''") & "' AND Estado = '" & estado & "')"
    End Function
End Class

''' <summary>
''' Las columnas de la rejilla del ticket que VentaItem rellena: cada valor es el lugar, en frm_Caja.grid_Detalles, de la
''' columna que guarda ese dato y que el resto de la caja lee por su nombre (id, cant, Tipo, linea, cod_empleado...).
''' </summary>
Public Enum Enums_Grid_Tickets
    Item = 0                ' nombre_item
    Precio = 1              ' precio_unit_item
    Empleado = 3            ' nomempleado_item
    indice_Detalle_Pack = 22        ' indice_item
    fila_vigente_dentro_pack_multiservicio = 10 ' Menu_item
    Impreso = 13            ' servido
    TipoImpuesto = 14       ' tipoimpuesto_item
    TipoItem = 16           ' tipo_venta_item
    CodigoOperador = 18     ' tienda
    OtroImpuestoCalculado = 19      ' impuesto_2_item
    TipoOtroImpuesto = 20   ' tipoimpuesto_2_item
    idFacturaConsumoPack = 23       ' NumFacturaPack_Consumo
    idImpuesto = 12         ' impuesto_item
    Cantidad = 29           ' cant
    idItemVentaBD = 34      ' cod_empleado
    TextoItem = 38          ' Concepto
    Devuelto = 48           ' Estatus
    idIVADetalleFactura = 49        ' factor_iva_item
    Codigo = 52             ' id
    idDetalleFactura = 53   ' ID_Detalle
    idPromocion = 55        ' IdTipoPromocion
    TotalLinea = 57         ' Importe
    TotalSinIVA = 61        ' IVAImporte
    indice_Factura_Temp = 62        ' linea
    ImpuestoIncluido = 70   ' PVPConImpuestos_item
    TipoItemVenta = 72      ' Tipo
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
    Public Const temp_FacturaCabecera As String = "temp_facturacabecera"
    Public Const DMClinico_Facturacion_Cerrada As String = "factura_cerrada"
End Class

Public NotInheritable Class Tablas
    Public Const detaMod As String = "detalle_modificaciones_fac"
    Public Const cabeceraAbonos As String = "cabecera_abonos"
End Class

Public NotInheritable Class Campos
    Public Const numFacMod As String = "NumFacMod"
    Public Const precioFM As String = "PrecioFM"
End Class

Public NotInheritable Class Cadenas
    ' La última modificación de una factura y su última devolución (abono), con el precio de esa línea.
    Public Const consultaUltimaModif1 As String = "SELECT TOP 1 NumFactura AS NumFacMod, Precio AS PrecioFM FROM detalle_modificaciones_fac WHERE NumFactura = "
    Public Const consultaUltimaModif2 As String = " ORDER BY Fecha_modificacion DESC"
    Public Const consultaDevolucion1 As String = "SELECT TOP 1 NumAbono AS NumFacMod, Precio AS PrecioFM FROM detalle_modificaciones_fac WHERE NumAbono > 0 AND NumFactura = "
    Public Const consultaDevolucion2 As String = " ORDER BY NumAbono DESC"
End Class

Public NotInheritable Class clases
    Public Const Identificador_venta As String = "1"
    Public Const Identificador_venta_sin_cliente As String = "2"
End Class

Public NotInheritable Class ClaseCrucesConfTicket
    ' El importe de la cabecera de abonos ya lleva la base: no se suman.
    Public Const SumarImporteYBase As Boolean = False
End Class

Public NotInheritable Class Reagendar_Sin_Cita
    Public Const Gen_Incidencia_DEBUG As String = "DEBUG"
End Class

Public NotInheritable Class clUtilidades
    ''' <summary>El formato de los precios, con dos decimales.</summary>
    Public Shared ReadOnly Property GetFormatoNumero As String = "0.00"
End Class

Public Enum TipoCuenta
    Arreglo
    Corte
    Producto
    Servicio
End Enum

' Los documentos se comparan con esBoleta: la boleta es True (-1).
Public Enum EtipoDocumento
    Boleta = -1
End Enum

' Las formas de pago: efectivo 1, tarjeta 2 y mixto 3 (como las trata el cobro), dinero depósito 4
' (FormasPago.DineroDeposito) y vale 5.
Public Enum EtipoFormaPago
    Vale = 5
End Enum

Public Enum EnumFormaPago
    Efectivo = 1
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
    ' Las ventas se graban en esta base y no se copian a la central: _isSynced (U_Array = 1) queda falso.
    Public Const U_Array As Integer = 0
    ' Lo que vale un campo numérico que está vacío, y el dinero en depósito mínimo de un cliente.
    Public Const NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS As Integer = 0
    Public Const DINERO_DEPOSITADO_POR_DEFECTO As Double = 0
    Public Const UTILERIAS_NO_VALIDO As Integer = -1
    Public Const AUTONUMERO_NO_VALIDO As Integer = -1
    ' Los tipos de cargo de una nota de crédito, los 0 y 1 que lee Venta.LookupSaleRecord.
    Public Const NOTA_CREDITO_CON_VISOR As Integer = 0
    Public Const NOTA_CREDITO_V3 As Integer = 1
    Public Const EnumNumFactCerrada_Nula As Long = -1
    ' Un número de depósito mayor que este es que la venta tiene depósito.
    Public Const si As Integer = 0
    ' Sin número de caja: las ventas activas de la caja 0 no se cuentan.
    Public Const NumCaja As Integer = 0
    Public Const codProcLocal As Long = -1
    Public Const imp_IGIC As Double = 7
    Public Const FaPaEfectivo As Long = EnumFormaPago.Efectivo

    Public Const NombreTabla_DocumentosVentaCabecera As String = "t_DocumentosVentaCabecera"
    Public Const NombreTabla_DocumentosVentaDetalle As String = "t_DocumentosVentaDetalle"
    Public Const Tabla_Ticket_Actual_Cabecera As String = "TicketActualCabecera"
    Public Const Tabla_Ticket_Actual_Detalles As String = "TicketActualDetalles"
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

    ' El número de la boleta, escrito como texto.
    Public Const NumeroTextoBoleta As String = "'"
    ' Las incidencias: sus códigos y el texto de la que avisa de una venta grabada con otra fecha.
    Public Const cModificacionVenta As String = "ModificacionVenta"
    Public Const cIncidenciaEnviarIdPeriferico As String = "EnviarIdPeriferico"
    Public Const cCoincidencia As String = " ha grabado la factura "
    Public Const cIncidenciaDia As String = " con fecha "
    Public Const cIncidenciaImprimir As String = ", distinta de la de hoy."
    Public Const cActivado As String = "S"
    Public Const cDesactivado As String = "N"
    Public Const VentaNormal As String = "N"
    Public Const ConstSeparadorCampos As String = ","
    Public Const ConstSeparadorFinColumnas As String = ")"
    Public Const ConstFechaEnMinusculas As String = "fecha"
    Public Const CondicionFormatearNumeroDecimales As Integer = 2
    Public Const Identificador_venta As String = clases.Identificador_venta
    Public Const Identificador_venta_sin_cliente As String = clases.Identificador_venta_sin_cliente

    ' Los tipos de línea del ticket; los de otros productos van también delante del nombre de la línea.
    Public Const TIPO_ITEM_ELEMENTO_TPV_NORMAL As String = "TPV"
    Public Const TIPO_ITEM_ELEMENTO_TPV_PACK As String = "TPV_PACK"
    Public Const TIPO_ITEM_ELEMENTO_TPV_CONSUMO_PACK As String = "TPV_CONSUMO_PACK"
    Public Const TIPO_ITEM_OTROS_PRODUCTOS_NORMAL As String = "Otros productos - "
    Public Const TIPO_ITEM_OTROS_PRODUCTOS_PACK As String = "Otros productos pack - "
    Public Const TIPO_ITEM_CITA_PEQ_NORMAL As String = "CITA_PEQ"
    Public Const TIPO_ITEM_CITA_PEQ_PACK As String = "CITA_PEQ_PACK"

    ' La regla de precio de la venta (AppGlobals.SaleMode) y los tipos de precio que dan sus consultas: el fijo
    ' por debajo de los demás, el regalo distinto del de superfamilia (que añade una línea de regalo).
    Public Const ID_Maquina_Producto_Hosteleria As String = "MAQUINA"
    Public Const ID_Precio_FamiliasCliente As String = "FAMILIAS_CLIENTE"
    Public Const ID_Precio_SuperFamilia As String = "SUPERFAMILIA"
    Public Const ID_TipoPrecio_Fijo As Integer = 1
    Public Const ID_TipoPrecio_Sobrecargo As Integer = 2
    Public Const ID_TipoPrecio_Fijo_Regalo As Integer = 3
    Public Const ID_TipoPrecio_Superfamilia As Integer = 4
    Public Const PRECIO_FIJO_REGALO_CERO As Double = 0
    ' Las líneas de pack no llevan precio.
    Public Const ID_SinDescuento As Double = 0
    ' Sin fila: la línea va en una fila nueva (también la de regalo).
    Public Const ID_FilaVacia As Integer = -1
    Public Const ID_SinDescuento2 As Integer = ID_FilaVacia
    Public Const ID_DescuentoEstadoMarcador As Integer = ID_FilaVacia
    Public Const ID_Venta_Principal As Double = 1
    ' Sin pack, sin factura de consumo y sin día: lo que VentaItem toma si no se le dan.
    Public Const ID_SinPack As Long = 0
    Public Const ID_SinFacturaConsumo As Long = 0
    Public Const ID_Sin_Dia_Pack As Integer = 0

    ' Los lugares de las columnas de frm_Caja.grid_Detalles que leen el descuento y la venta de un pack.
    Public Const Grid_Codigo_Pack As Integer = 11               ' CodMenu_item
    Public Const Columna_Cantidad_Grid_Detalle_Ticket As Integer = Enums_Grid_Tickets.Cantidad
    Public Const CINDEX_IMPORTE As Integer = Enums_Grid_Tickets.TotalLinea
    Public Const CINDEX_NUMHABITACION As Integer = 44           ' Dato4
    Public Const CINDEX_IVA As Integer = Enums_Grid_Tickets.idImpuesto
    Public Const CINDEX_IVA2 As Integer = Enums_Grid_Tickets.TipoOtroImpuesto
    Public Const CINDEX_IVAIMP As Integer = Enums_Grid_Tickets.TotalSinIVA
    Public Const CINDEX_IVA2IMP As Integer = Enums_Grid_Tickets.OtroImpuestoCalculado
    Public Const CINDEX_DESCUENTOIMP As Integer = 58            ' ImporteDescuento
    Public Const CINDEX_CODIGO_PACK_CONSUMOBONO As Integer = Grid_Codigo_Pack

    ''' <summary>El código de barras de un empleado, que es su código.</summary>
    Public Function aCodigoBarrasEmpleado(codigo As Object) As String
        Return CStr(codigo)
    End Function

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
