' Lookup classes of the hidden strings of the sales listings and of the ticket workers (SQL, column names, captions).
' Their values are not in this repository: every member answers the empty value of its type.
Imports Utilidades

Friend Module ValoresOcultos
    Friend Function DameFrase(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function Cadena_Clave(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function nk(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function M0_mensaje(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function mCadenasTraducidas(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function NOMBRE_CTE(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend ReadOnly Property comillas As String = String.Empty
    Friend Function traducirTexto(ByVal id As Integer) As String
        Return String.Empty
    End Function
    ' The same name with a text and the base: 026's translation, which this module's hidden lookup would hide.
    Friend Function traducirTexto(bd As ConexionBD, origen As String) As String
        Return Principal.traducirTexto(bd, origen)
    End Function
    ' The text in the listing's language; with no translation table at hand, the text as it is.
    Friend Function traducir(texto As String, idioma As String) As String
        Return texto
    End Function
    ' Constants the sales listings name and no file holds (program types, sale concepts, movement types,
    ' deposit kinds, language codes, captions): their values are not in this repository.
    Friend ReadOnly Property TEXTIL As String = String.Empty
    Friend ReadOnly Property TPV_TXT As String = String.Empty
    Friend ReadOnly Property CONFITERIA As String = String.Empty
    Friend ReadOnly Property ZAPATERIAS As String = String.Empty
    Friend ReadOnly Property PagoBono As String = String.Empty
    Friend ReadOnly Property ALQUILER As String = String.Empty
    Friend ReadOnly Property MOV_VENTAS As Integer = 0
    Friend ReadOnly Property MOV_BONO As Integer = 0
    Friend ReadOnly Property MOV_FACTURAS As Integer = 0
    Friend ReadOnly Property MOV_ARQCLIENTE As Integer = 0
    Friend ReadOnly Property MOV_DEVCLI As Integer = 0
    Friend ReadOnly Property MOV_ARQPROVE As Integer = 0
    Friend ReadOnly Property MOV_SENA_CLIENTES As Integer = 0
    Friend ReadOnly Property MOV_GASTOS_GRALES As Integer = 0
    Friend ReadOnly Property MOV_QUIEBRE_CLIENTE As Integer = 0
    Friend ReadOnly Property ARQPRO As Integer = 0
    Friend ReadOnly Property ARRPRO As Integer = 0
    Friend ReadOnly Property TXT_CONCEPTO_17 As String = String.Empty
    Friend ReadOnly Property TXT_CONCEPTO_18 As String = String.Empty
    Friend ReadOnly Property Entrada_Senya As String = String.Empty
    Friend ReadOnly Property SalidaSenya As String = String.Empty
    Friend ReadOnly Property holder3 As String = String.Empty
    Friend ReadOnly Property Idioma_alterno As String = String.Empty
    Friend ReadOnly Property cat As String = String.Empty
    Friend ReadOnly Property DEPOSITO_ABONOS As Integer = 0
    Friend ReadOnly Property DEPOSITO_PUNTOS As Integer = 0
    Friend ReadOnly Property Escribir As String = String.Empty
    Friend Function leerIdioma(texto As WDI, idioma As String) As String
        Return String.Empty
    End Function
    ' The line break of the plain-text cash ticket (Listados_Caja.16).
    Friend Const enter As Char = ControlChars.Lf
End Module

' The program type whose migration date is kept (configuracion_caja_2): the one the cash listings check
' (Listados_Caja.vb, MM_Migracion).
Friend Module Inicio
    Friend Const CiaMicrocaja As String = "mindtrip"
End Module

' The report texts leerIdioma reads, by listing.
Friend Enum WDI
    Listados_Ventas
End Enum

' The tax types of the sales lines (CodTipoIVA); their codes are not in this repository.
Friend NotInheritable Class campos
    Friend Enum ItemIVATipo
        cPropio = 0
        cPropio_Int1 = 0
        cPropio_Int2 = 0
        cSuperreducido = 0
        cNoSujeto = 0
        cNoSujeto_Art2 = 0
        cNoSujeto_Art7 = 0
        cReducido = 0
        cGeneral = 0
        cEspeciales = 0
        cIntracomunitarias = 0
    End Enum
End Class

Friend NotInheritable Class Cadenas
    Friend Shared Function Leer(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Friend NotInheritable Class Traduccion
    Friend NotInheritable Class traduccion
        Friend Shared ReadOnly Property AndServLinCliente As String = String.Empty
        Friend Shared ReadOnly Property Bono As String = String.Empty
        Friend Shared ReadOnly Property BonoCheque As String = String.Empty
        Friend Shared ReadOnly Property BonoRegalo As String = String.Empty
        Friend Shared ReadOnly Property BonoRegaloCuenta As String = String.Empty
        Friend Shared ReadOnly Property BonoTextil As String = String.Empty
        Friend Shared ReadOnly Property Bono_Tienda As String = String.Empty
        Friend Shared ReadOnly Property Bono_Tienda2 As String = String.Empty
        Friend Shared ReadOnly Property Bono_Tienda3 As String = String.Empty
        Friend Shared ReadOnly Property CEntrada As String = String.Empty
        Friend Shared ReadOnly Property Caja As String = String.Empty
        Friend Shared ReadOnly Property Cheque As String = String.Empty
        Friend Shared ReadOnly Property DeudaFinal As String = String.Empty
        Friend Shared ReadOnly Property DeudaInicial As String = String.Empty
        Friend Shared ReadOnly Property DeudaInicialCuenta As String = String.Empty
        Friend Shared ReadOnly Property DeudaInicialPago As String = String.Empty
        Friend Shared ReadOnly Property Devolucion As String = String.Empty
        Friend Shared ReadOnly Property DevolucionCuenta As String = String.Empty
        Friend Shared ReadOnly Property DevolucionPago As String = String.Empty
        Friend Shared ReadOnly Property Efectivo As String = String.Empty
        Friend Shared ReadOnly Property EfectivoCheque As String = String.Empty
        Friend Shared ReadOnly Property Espanol As String = String.Empty
        Friend Shared ReadOnly Property FacturasBonosFechas As String = String.Empty
        Friend Shared ReadOnly Property FacturasPagosFecha As String = String.Empty
        Friend Shared ReadOnly Property PagoDeuda As String = String.Empty
        Friend Shared ReadOnly Property PagoDeudaCuenta As String = String.Empty
        Friend Shared ReadOnly Property PagoServicio As String = String.Empty
        Friend Shared ReadOnly Property PagoServicioCuenta As String = String.Empty
        Friend Shared ReadOnly Property Periodo As String = String.Empty
        Friend Shared ReadOnly Property ProductoAsociadoALaDevolucion As String = String.Empty
        Friend Shared ReadOnly Property SSalida As String = String.Empty
        Friend Shared ReadOnly Property ServLinFecha3 As String = String.Empty
        Friend Shared ReadOnly Property ServLinFechaF2 As String = String.Empty
        Friend Shared ReadOnly Property TEmpleado As String = String.Empty
        Friend Shared ReadOnly Property TallajeDevoluciones1 As String = String.Empty
        Friend Shared ReadOnly Property Talon As String = String.Empty
        Friend Shared ReadOnly Property TalonCuenta As String = String.Empty
        Friend Shared ReadOnly Property Tiendas As String = String.Empty
        Friend Shared ReadOnly Property TotalImpuesto As String = String.Empty
        Friend Shared ReadOnly Property TotalSinIImpuesto As String = String.Empty
        Friend Shared ReadOnly Property TotalSinIva As String = String.Empty
        Friend Shared ReadOnly Property Vale As String = String.Empty
        Friend Shared ReadOnly Property ValeCheque As String = String.Empty
        Friend Shared ReadOnly Property ValeTarjeta As String = String.Empty
        Friend Shared ReadOnly Property Ventapago As String = String.Empty
        Friend Shared ReadOnly Property a As String = String.Empty
        Friend Shared ReadOnly Property agrupaFac As String = String.Empty
        Friend Shared ReadOnly Property apellidos As String = String.Empty
        Friend Shared ReadOnly Property articulos_Tipo_Produ As String = String.Empty
        Friend Shared ReadOnly Property bonosCliente As String = String.Empty
        Friend Shared ReadOnly Property cTwitter As String = String.Empty
        Friend Shared ReadOnly Property cfacebook As String = String.Empty
        Friend Shared ReadOnly Property cliente As String = String.Empty
        Friend Shared ReadOnly Property clienteE As String = String.Empty
        Friend Shared ReadOnly Property clienteEmpresa As String = String.Empty
        Friend Shared ReadOnly Property clientes_Apellidos As String = String.Empty
        Friend Shared ReadOnly Property clientes_Codigo As String = String.Empty
        Friend Shared ReadOnly Property clientes_Nombre As String = String.Empty
        Friend Shared ReadOnly Property clientes_NombreE As String = String.Empty
        Friend Shared ReadOnly Property clientes_codigoE As String = String.Empty
        Friend Shared ReadOnly Property concepto As String = String.Empty
        Friend Shared ReadOnly Property conceptoDeuda As String = String.Empty
        Friend Shared ReadOnly Property conceptoDeudaInicial As String = String.Empty
        Friend Shared ReadOnly Property conceptoDevolucion As String = String.Empty
        Friend Shared ReadOnly Property conceptoPagoDeuda As String = String.Empty
        Friend Shared ReadOnly Property conceptoVale As String = String.Empty
        Friend Shared ReadOnly Property cuenta As String = String.Empty
        Friend Shared ReadOnly Property cuentaDeuda As String = String.Empty
        Friend Shared ReadOnly Property devolucionesCliente As String = String.Empty
        Friend Shared ReadOnly Property dtDesde As String = String.Empty
        Friend Shared ReadOnly Property dtHasta As String = String.Empty
        Friend Shared ReadOnly Property dtfecha As String = String.Empty
        Friend Shared ReadOnly Property empleado As String = String.Empty
        Friend Shared ReadOnly Property empleadoCliente As String = String.Empty
        Friend Shared ReadOnly Property factura_emp_ruta As String = String.Empty
        Friend Shared ReadOnly Property facturasClientesFechas As String = String.Empty
        Friend Shared ReadOnly Property facturasNumero As String = String.Empty
        Friend Shared ReadOnly Property facturasTiendaIgual As String = String.Empty
        Friend Shared ReadOnly Property facturas_Especiales_Concepto As String = String.Empty
        Friend Shared ReadOnly Property facturas_Iva As String = String.Empty
        Friend Shared ReadOnly Property facturas_Numero As String = String.Empty
        Friend Shared ReadOnly Property facturas_Rec_Eq As String = String.Empty
        Friend Shared ReadOnly Property facturas_Tienda As String = String.Empty
        Friend Shared ReadOnly Property facturas_nCliente As String = String.Empty
        Friend Shared ReadOnly Property facturas_nClt As String = String.Empty
        Friend Shared ReadOnly Property facturas_nClt2 As String = String.Empty
        Friend Shared ReadOnly Property finBonos As String = String.Empty
        Friend Shared ReadOnly Property finDeudaCombinada As String = String.Empty
        Friend Shared ReadOnly Property formaDevolucion As String = String.Empty
        Friend Shared ReadOnly Property formaPagoCuenta As String = String.Empty
        Friend Shared ReadOnly Property formapago As String = String.Empty
        Friend Shared ReadOnly Property formasPago_descripcion As String = String.Empty
        Friend Shared ReadOnly Property idF As String = String.Empty
        Friend Shared ReadOnly Property idtienda As String = String.Empty
        Friend Shared ReadOnly Property importe As String = String.Empty
        Friend Shared ReadOnly Property impuestos As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes1 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes10 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes11 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes12 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes2 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes3 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes4 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes6 As String = String.Empty
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes8 As String = String.Empty
        Friend Shared ReadOnly Property letra As String = String.Empty
        Friend Shared ReadOnly Property letra1 As String = String.Empty
        Friend Shared ReadOnly Property letra10 As String = String.Empty
        Friend Shared ReadOnly Property letra11 As String = String.Empty
        Friend Shared ReadOnly Property letra12 As String = String.Empty
        Friend Shared ReadOnly Property letra13 As String = String.Empty
        Friend Shared ReadOnly Property letra14 As String = String.Empty
        Friend Shared ReadOnly Property letra15 As String = String.Empty
        Friend Shared ReadOnly Property letra16 As String = String.Empty
        Friend Shared ReadOnly Property letra17 As String = String.Empty
        Friend Shared ReadOnly Property letra18 As String = String.Empty
        Friend Shared ReadOnly Property letra19 As String = String.Empty
        Friend Shared ReadOnly Property letra2 As String = String.Empty
        Friend Shared ReadOnly Property letra20 As String = String.Empty
        Friend Shared ReadOnly Property letra21 As String = String.Empty
        Friend Shared ReadOnly Property letra22 As String = String.Empty
        Friend Shared ReadOnly Property letra23 As String = String.Empty
        Friend Shared ReadOnly Property letra24 As String = String.Empty
        Friend Shared ReadOnly Property letra25 As String = String.Empty
        Friend Shared ReadOnly Property letra26 As String = String.Empty
        Friend Shared ReadOnly Property letra3 As String = String.Empty
        Friend Shared ReadOnly Property letra4 As String = String.Empty
        Friend Shared ReadOnly Property letra5 As String = String.Empty
        Friend Shared ReadOnly Property letra6 As String = String.Empty
        Friend Shared ReadOnly Property letra7 As String = String.Empty
        Friend Shared ReadOnly Property letra8 As String = String.Empty
        Friend Shared ReadOnly Property letra9 As String = String.Empty
        Friend Shared ReadOnly Property lineasDevolucion As String = String.Empty
        Friend Shared ReadOnly Property lineasFactura_Talla As String = String.Empty
        Friend Shared ReadOnly Property lineasFactura_cantidad As String = String.Empty
        Friend Shared ReadOnly Property lineasFactura_codigo As String = String.Empty
        Friend Shared ReadOnly Property lineasFactura_empleado As String = String.Empty
        Friend Shared ReadOnly Property lineasfactura_subtotal As String = String.Empty
        Friend Shared ReadOnly Property nombre As String = String.Empty
        Friend Shared ReadOnly Property nombreCliente As String = String.Empty
        Friend Shared ReadOnly Property nombreEmpresa As String = String.Empty
        Friend Shared ReadOnly Property nombreTienda As String = String.Empty
        Friend Shared ReadOnly Property numero As String = String.Empty
        Friend Shared ReadOnly Property orderby1 As String = String.Empty
        Friend Shared ReadOnly Property pagos_Cliente As String = String.Empty
        Friend Shared ReadOnly Property pagos_Concepto As String = String.Empty
        Friend Shared ReadOnly Property pagos_Empleado As String = String.Empty
        Friend Shared ReadOnly Property pagos_Importe As String = String.Empty
        Friend Shared ReadOnly Property pagos_Tienda As String = String.Empty
        Friend Shared ReadOnly Property pagos_TipoProducto As String = String.Empty
        Friend Shared ReadOnly Property porcentaje As String = String.Empty
        Friend Shared ReadOnly Property seleccionaDeudas1 As String = String.Empty
        Friend Shared ReadOnly Property seleccionaDeudas2 As String = String.Empty
        Friend Shared ReadOnly Property seleccionaEmpresaListado As String = String.Empty
        Friend Shared ReadOnly Property seleccionaListadoHistoricoClientes As String = String.Empty
        Friend Shared ReadOnly Property seltienda0 As String = String.Empty
        Friend Shared ReadOnly Property separador As String = String.Empty
        Friend Shared ReadOnly Property separadorCliente As String = String.Empty
        Friend Shared ReadOnly Property separadorFecha As String = String.Empty
        Friend Shared ReadOnly Property servLinTienda As String = String.Empty
        Friend Shared ReadOnly Property servLinTienda2 As String = String.Empty
        Friend Shared ReadOnly Property sesiones As String = String.Empty
        Friend Shared ReadOnly Property sinNombre As String = String.Empty
        Friend Shared ReadOnly Property sintalla As String = String.Empty
        Friend Shared ReadOnly Property textoBuscado As String = String.Empty
        Friend Shared ReadOnly Property textoNuevo As String = String.Empty
        Friend Shared ReadOnly Property textoTalon As String = String.Empty
        Friend Shared ReadOnly Property textoVale As String = String.Empty
        Friend Shared ReadOnly Property textoValeCheque As String = String.Empty
        Friend Shared ReadOnly Property textoValeTarjeta As String = String.Empty
        Friend Shared ReadOnly Property tiendaDeudaInicial As String = String.Empty
        Friend Shared ReadOnly Property tiendaDevoluciones1 As String = String.Empty
        Friend Shared ReadOnly Property tiendaDevoluciones2 As String = String.Empty
        Friend Shared ReadOnly Property tiendaEmpresa As String = String.Empty
        Friend Shared ReadOnly Property tiendaEspeciales As String = String.Empty
        Friend Shared ReadOnly Property tiendaFacturas As String = String.Empty
        Friend Shared ReadOnly Property tiendaFormasPago As String = String.Empty
        Friend Shared ReadOnly Property tiendaFormasPago2 As String = String.Empty
        Friend Shared ReadOnly Property tiendaLineas As String = String.Empty
        Friend Shared ReadOnly Property tiendaPagos1 As String = String.Empty
        Friend Shared ReadOnly Property tiendaPagos2 As String = String.Empty
        Friend Shared ReadOnly Property tiendaPagos3 As String = String.Empty
        Friend Shared ReadOnly Property tiendaPagos4 As String = String.Empty
        Friend Shared ReadOnly Property tiendaVentas As String = String.Empty
        Friend Shared ReadOnly Property tipoProducto As String = String.Empty
        Friend Shared ReadOnly Property tipoProgramaBonos As String = String.Empty
        Friend Shared ReadOnly Property tipoProgramaTextil As String = String.Empty
        Friend Shared ReadOnly Property totalmasimpuesto As String = String.Empty
        Friend Shared ReadOnly Property txtConcepto As String = String.Empty
        Friend Shared ReadOnly Property txtCuentas As String = String.Empty
        Friend Shared ReadOnly Property txtFecha As String = String.Empty
        Friend Shared ReadOnly Property txtFormaPago As String = String.Empty
        Friend Shared ReadOnly Property txtImpuestos As String = String.Empty
        Friend Shared ReadOnly Property txtNombre As String = String.Empty
        Friend Shared ReadOnly Property txtResumen As String = String.Empty
        Friend Shared ReadOnly Property txtTienda As String = String.Empty
        Friend Shared ReadOnly Property txtTotal As String = String.Empty
        Friend Shared ReadOnly Property txtTotalCliente As String = String.Empty
        Friend Shared ReadOnly Property txtTotalImpuesto As String = String.Empty
        Friend Shared ReadOnly Property txtTotalMasImpuesto As String = String.Empty
        Friend Shared ReadOnly Property vaciaListadoHistoricoClientes As String = String.Empty
        Friend Shared ReadOnly Property ventaCompartida As String = String.Empty
        Friend Shared ReadOnly Property ventaFechas As String = String.Empty
        Friend Shared ReadOnly Property ventaFechas1 As String = String.Empty
        Friend Shared ReadOnly Property y As String = String.Empty
    End Class
End Class

' The column names of the typed data set InformesDataSet (its pieces ask two lookups for them).
Friend NotInheritable Class StringTable
    Friend Shared Function GetString(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Namespace Global.Protection
    Friend NotInheritable Class StringDecoder
        Friend Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
