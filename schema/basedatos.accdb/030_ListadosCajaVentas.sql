-- 030_ListadosCajaVentas: what the cash and sales listings read. The listings' settings (the machine's terminal
-- and printers, numbering, tax mode, migration date), refunds, the accounting summary's invoices, and the daily
-- totals' invoices, orders, documents and gift-card and deposit movements.
CREATE TABLE IF NOT EXISTS TerminalesPorDispositivo (Disco TEXT, ListadosDisco TEXT, Terminal TEXT, imp_tiket TEXT, NumCaracImpTik INTEGER, SecuenciaCorteImpTik TEXT, puerto TEXT);
CREATE TABLE IF NOT EXISTS doblenumeracion (Serie TEXT);
CREATE TABLE IF NOT EXISTS certificado_Microcaja (Disco TEXT, ImpFacturas TEXT);
CREATE TABLE IF NOT EXISTS Validacion_cruzada (Disco TEXT, ImpFacturas TEXT);
CREATE TABLE IF NOT EXISTS Configuracion_Global (CGl_PeruChile TEXT);
CREATE TABLE IF NOT EXISTS Configuracion_Caja (Cnf_Caj_IncImp BOOLEAN);
CREATE TABLE IF NOT EXISTS configuracion_caja_2 (Cnf_Caj_Fecha_migracion TEXT);
CREATE TABLE IF NOT EXISTS serie (Ser_Codigo TEXT);
CREATE TABLE IF NOT EXISTS Facturas_ABONO (CODIGO INTEGER, Serie TEXT, Numero INTEGER, Importe REAL, Cliente TEXT, Empleado TEXT, Codigo_Forma_Pago INTEGER, TIPO_PAGO BOOLEAN, Importe_Cupon REAL, Fecha DATETIME, Hora TEXT, NUM_ABONO INTEGER, Codigo_Caja_2 INTEGER);
CREATE TABLE IF NOT EXISTS Lineas_Facturas_Abono (Serie TEXT, CODIGO INTEGER, CODIGO_Articulo TEXT, importe REAL, CantidadAbonada REAL, Importe_Cupon REAL, FormaPago TEXT);
CREATE TABLE IF NOT EXISTS F_Facturas (Cod_Clientes INTEGER, Cod_Empresa TEXT, N_Factura INTEGER, Tipo_Venta TEXT, Tipo_factura TEXT, Fecha_Venta DATETIME, cod_forma_pago INTEGER, Subtotal_Siva REAL, Cantidad_Iva REAL, Efec_Devuelto REAL, Subtotal_Civa REAL, cod_tienda TEXT);
CREATE TABLE IF NOT EXISTS F_FacturasAnuladas (Cod_Clientes INTEGER, Cod_Empresa TEXT, N_Factura INTEGER, Tipo_Venta TEXT, Tipo_factura TEXT, Fecha_Venta DATETIME, cod_forma_pago INTEGER, Subtotal_Siva REAL, Cantidad_Iva REAL, Efec_Devuelto REAL, Subtotal_Civa REAL, cod_tienda TEXT);
CREATE TABLE IF NOT EXISTS T_Tmp_FacturasVta (Cod_Clientes INTEGER, Cod_Empresa TEXT, N_Factura INTEGER, Tipo_Venta TEXT, Tipo_factura TEXT, Fecha_Venta DATETIME, cod_forma_pago INTEGER, Subtotal_Siva REAL, Cantidad_Iva REAL, Efec_Devuelto REAL, Subtotal_Civa REAL, cod_tienda TEXT);
CREATE TABLE IF NOT EXISTS factura (codigo INTEGER, serie TEXT, numfactura INTEGER, fecha DATETIME, Idtienda TEXT);
CREATE TABLE IF NOT EXISTS facturac (codigo INTEGER, serie TEXT, numfactura INTEGER, fecha DATETIME, Idtienda TEXT, IdtiendaCobro TEXT, tipoventa INTEGER, Facturav TEXT, FacturaNv INTEGER, VTotal REAL, CobroVales REAL);
CREATE TABLE IF NOT EXISTS hCompra (Codigo INTEGER, factura INTEGER);
CREATE TABLE IF NOT EXISTS lCompra (CodHistorico INTEGER, codarticulo INTEGER, descripcion TEXT, total REAL);
CREATE TABLE IF NOT EXISTS pedidosventa (codigoPedven INTEGER, numPedido INTEGER, fecha DATETIME, codigo INTEGER, Idtienda TEXT, tipoventa INTEGER, Facturav TEXT, VTotal REAL);
CREATE TABLE IF NOT EXISTS lpedidosventa (codPedVen INTEGER, codarticulo INTEGER, descripcion TEXT, total REAL);
CREATE TABLE IF NOT EXISTS cabDocumentosVenta (codigo INTEGER, coddocumento INTEGER, numDocumento INTEGER, fecha DATETIME, fechaentrega DATETIME, Idtienda TEXT, granOrigen INTEGER);
CREATE TABLE IF NOT EXISTS ldocumentosventa (coddocumento INTEGER, codarticulo INTEGER, descripcion TEXT, total REAL);
CREATE TABLE IF NOT EXISTS cobrostarjetasregalo (Fecha DATETIME, importe REAL);
CREATE TABLE IF NOT EXISTS cobrosdinerodeposito (Fecha DATETIME, importe REAL);
-- The closing ticket's count of a till closing (ObtenerConteoCierreCaja).
CREATE TABLE IF NOT EXISTS CierreCajas (codCierre INTEGER, Empleado TEXT, ConteoDineroTarjeta REAL);
CREATE TABLE IF NOT EXISTS Facturas_TarjetaRegalo (Numero INTEGER, Fecha DATETIME, Importe REAL, codFormaPago INTEGER, Serie INTEGER, ImporteGastosBanco REAL, Cliente INTEGER);
CREATE TABLE IF NOT EXISTS Facturas_DineroDeposito (Numero INTEGER, Fecha DATETIME, Importe REAL, codFormaPago INTEGER);
-- What 033's sales loaders read first (the shop, its printers, numbering), before they look for the database from
-- before the migration.
CREATE TABLE IF NOT EXISTS tiendas (EMP_NOMBRE TEXT, EMP_DIR TEXT, EMP_CIF TEXT, IMPUESTOINCLUIDO BOOLEAN, Facturastickets TEXT, SerieTicket TEXT);
CREATE TABLE IF NOT EXISTS empresas_ps (Disco TEXT, tienda TEXT, ImpTicket TEXT, ImpListado TEXT);
CREATE TABLE IF NOT EXISTS TIPOVENTA (TIPOTICKET TEXT);
-- The sales by season listing: the shop's movements, their sale lines, and the articles' season (Temporadas).
CREATE TABLE IF NOT EXISTS movimientosTpv (Fecha DATETIME, tipo INTEGER, item INTEGER, id_articulo TEXT, id_proveedor TEXT, Kilos REAL, sentido TEXT, importe REAL, Tienda TEXT, TiendaCaja TEXT, TiendaVenta TEXT);
CREATE TABLE IF NOT EXISTS Ventas (item INTEGER, precio REAL, Kilos REAL, cantidad REAL, iva REAL, recargo REAL, descripcion TEXT, fecha_hora_Ent TEXT, fecha DATETIME, id_concepto TEXT, tienda TEXT);
ALTER TABLE ARTICULOS ADD COLUMN Cod_Temporada INTEGER;
ALTER TABLE ARTICULOS ADD COLUMN Cod_Coleccion TEXT;
CREATE TABLE IF NOT EXISTS Temporadas (Codigo INTEGER, Temporada TEXT);
-- The cash by employee listing: each employee's takings, credit-note sales and cash movements of the shop.
CREATE TABLE IF NOT EXISTS cajatiendadependientas (fecha TEXT, CJ_Fecha TEXT, CJ_FechaDNegativos TEXT, terminal TEXT, idtienda INTEGER, CJ_Activo INTEGER, CJ_VentaReal TEXT, cj_codigodependienta INTEGER, tipodocumento INTEGER, TipoPago TEXT, TipoPagoID TEXT, importe REAL, importevale REAL, baseimponible REAL, importeiva REAL, ImporteEntrada REAL, ImporteSalida REAL, ImporteEfectivo REAL, ImporteSalidaCompras REAL, ImporteDevolucionCompras REAL, ConsumoDineroFraccionado REAL, NotaCreditoDineroFraccionado REAL, TipoMovER TEXT, IdMovCaja INTEGER, IdPrevCom INTEGER, Nomina_Entregas_a_Cta REAL);
CREATE TABLE IF NOT EXISTS cajatiendadependientasnota (fechanota TEXT, CJ_Fecha TEXT, terminal TEXT, idtiendaorigen INTEGER, CJ_Activo INTEGER, CJ_VentaReal TEXT, cj_codigodependienta INTEGER, baseimponible REAL, ImporteSalidaCompras REAL, NotaCreditoDineroFraccionado REAL, TipoPago TEXT, TipoMovER TEXT, IdMovCaja INTEGER, IdPrevCom INTEGER);
CREATE TABLE IF NOT EXISTS historicocajadependientas (CJ_Fecha TEXT, TipoDocumento INTEGER, valor REAL);
CREATE TABLE IF NOT EXISTS historicocambiostiendaarticulos (idtienda INTEGER, tipocambio INTEGER, idarticulo INTEGER, idmovimiento INTEGER, valorcampo INTEGER);
-- The packs (spa) listing: the tickets of each customer and their lines, the customers' accounts, and the cash and Z totals.
CREATE TABLE IF NOT EXISTS TicketClientes (tpv TEXT, Total REAL);
CREATE TABLE IF NOT EXISTS Ticket_Clientes (tpv TEXT, CodDiv TEXT, Codcli TEXT, NumFra TEXT, fechaline TEXT, FechaTicket DATETIME, FechaCaja DATETIME, estado TEXT, Subfamilia TEXT, TipoVenta INTEGER);
CREATE TABLE IF NOT EXISTS lineatickets (NumFra TEXT, Tpv TEXT, fechaline TEXT, FechaTicket DATETIME, codcli TEXT, nlinea INTEGER, idart TEXT, Item TEXT, cantidad REAL, Unidades REAL, Oferta REAL, IVA REAL, Recargo REAL, MonedaBase REAL, Importe REAL, Entregado TEXT, desc_impo TEXT, coddependiente TEXT);
CREATE TABLE IF NOT EXISTS econta_pase (CodDiv TEXT, Codcli TEXT, Cliente TEXT, Tpv TEXT);
CREATE TABLE IF NOT EXISTS ListadoVentas (tpv TEXT, FechaCaja DATETIME, FechaTicket DATETIME, Total REAL);
CREATE TABLE IF NOT EXISTS ListadoZ (tpv TEXT, FechaCaja DATETIME, Total REAL);
CREATE TABLE IF NOT EXISTS ListadoDetalleVentas (Tpv TEXT, FechaTicket DATETIME, Subtitulo1 TEXT, Subtitulo2 TEXT, Subtitulo3 TEXT, Subtitulo4 TEXT);
-- The pending payments listing: the payments of each invoice still to be collected.
CREATE TABLE IF NOT EXISTS cobropendiente (codTienda TEXT, codFactura TEXT, codPais TEXT, fechaPrimerPago DATETIME, codNumpago INTEGER, importe REAL, unidadespendientes REAL, formaPago TEXT, descripcionCobro TEXT);
-- The daily cash ticket: the cash collections and payments, and the counts.
CREATE TABLE IF NOT EXISTS cobroscaja (fecha TEXT, idTienda TEXT, remoto TEXT, formaPago TEXT, cobros REAL, pagos REAL);
-- The sales by payment method listing: the cash registers (Cajas, the till's buttons) and their movements (DetCajas), the orders and
-- rectifications paid in them and their payments, the card and gift-card lines, the collections and the vouchers.
ALTER TABLE Cajas ADD COLUMN CAJ_Codigo INTEGER;
ALTER TABLE Cajas ADD COLUMN CAJ_FechaVen DATETIME;
ALTER TABLE Cajas ADD COLUMN CAJ_Tienda TEXT;
ALTER TABLE Cajas ADD COLUMN CAJ_TiendaOrigen TEXT;
CREATE TABLE IF NOT EXISTS DetCajas (DEC_Caja INTEGER, DEC_Serie TEXT, DEC_Numero INTEGER, DEC_Tipo INTEGER, DEC_PagoVenta INTEGER, DEC_FechaHora DATETIME, DEC_Tienda TEXT, DEC_TiendaCaja TEXT, DEC_TiendaDestino TEXT, CAJ_TiendaOrigen TEXT, DEC_Concepto TEXT, DEC_Usuario TEXT, DEC_Texto TEXT, DEC_Descripcion TEXT, DEC_Importe REAL, DEC_Dolar REAL, DEC_Tasa_Dolar REAL, DEC_Silla TEXT);
ALTER TABLE pedidosventa ADD COLUMN PAV_Numero INTEGER;
ALTER TABLE pedidosventa ADD COLUMN PAV_CabeceraPedido TEXT;
ALTER TABLE pedidosventa ADD COLUMN PAV_Tienda TEXT;
ALTER TABLE pedidosventa ADD COLUMN CAV_Numero INTEGER;
CREATE TABLE IF NOT EXISTS PagosVenta (PAV_id INTEGER, FPV_NumPedido INTEGER, FPV_Forma INTEGER, FPV_Sec INTEGER, FPV_Servicio INTEGER, FPV_Cobrado REAL, FPV_Importe REAL, FPV_Devuelto REAL, FPV_Tarjeta TEXT, FPV_APagar REAL, FPV_Pendiente REAL, FPV_DevueltoVales REAL, FPV_Vales REAL);
CREATE TABLE IF NOT EXISTS FasesRectificativas (PAR_Numero INTEGER, PAR_Concepto TEXT, PAR_Tienda TEXT, CAR_Numero INTEGER);
CREATE TABLE IF NOT EXISTS PagosRectificativa (PAV_id INTEGER, FPV_NumPedido INTEGER, FPV_Forma INTEGER, FPV_Sec INTEGER, FPV_Servicio INTEGER, FPV_Cobrado REAL, FPV_Devuelto REAL, FPV_Tarjeta TEXT, FPV_APagar REAL, FPV_Pendiente REAL, FPV_DevueltoVales REAL, FPV_Vales REAL);
CREATE TABLE IF NOT EXISTS PagosTarjetasClientes (SEC_Serie INTEGER, SEC_Texto TEXT, SEC_Salida REAL);
CREATE TABLE IF NOT EXISTS MovimientosPagoTarjetaRegalo (MPT_CajaTarjetaRegalo INTEGER, MPT_SerieTarjeta TEXT, MPT_NumeroTarjeta INTEGER, MPT_Referencia TEXT, MPT_Fecha DATETIME, MPT_Concepto INTEGER, MPT_Tarjeta_Regalo INTEGER, MPT_Agotable INTEGER, MPT_Saldo_Virtual TEXT, MPT_Importe REAL);
CREATE TABLE IF NOT EXISTS Cobros (COB_Caja INTEGER, COB_Tienda TEXT, COB_ImporteEntrada REAL);
CREATE TABLE IF NOT EXISTS Cabeceras_Cobros_Vouchers (CAB_Caja INTEGER, CAB_ImporteVentaTarj REAL);
CREATE TABLE IF NOT EXISTS Cabeceras_Cobros_Vales (CAV_Caja INTEGER, CAV_ImporteVenta REAL);
CREATE TABLE IF NOT EXISTS arqueoscaja (concepto TEXT, idTienda TEXT, idCobro INTEGER, idRegalo INTEGER, importe REAL);
CREATE TABLE IF NOT EXISTS ajustestpv (conteoCaja TEXT);
-- The sales documents of the day (docventas, with what was paid by deposit and what was returned) and the back-office
-- sales and notes (LPC_*), by document type (TablaTipoMovimientosTrastienda).
CREATE TABLE IF NOT EXISTS docventas (fecha DATETIME, terminal TEXT, tienda TEXT, numerocierre INTEGER, serie TEXT, numfac INTEGER, cliente INTEGER, control INTEGER, total REAL, totalneto REAL, effectivo REAL, cambio REAL, devolucion REAL);
CREATE TABLE IF NOT EXISTS docventasdeposito (nfac INTEGER, nombreFormaPago TEXT, Recibido REAL);
CREATE TABLE IF NOT EXISTS devoluciones (serie INTEGER, Numero INTEGER, fecha DATETIME, cantidad REAL);
CREATE TABLE IF NOT EXISTS LPC_Cabecera_Ventas (VEN_FechaContable TEXT, VEN_Terminal INTEGER, VEN_Cierre INTEGER, VEN_Aux_Tienda TEXT, VEN_Aux_Terminal INTEGER, VEN_Anulado INTEGER, VEN_TipoDoc INTEGER, VEN_TipoVenta INTEGER, VEN_RefTicket TEXT, VEN_ReferenciaTicket TEXT, VEN_Nombre TEXT, VEN_FormaPago TEXT, VEN_Importe REAL, VEN_Pagado REAL);
CREATE TABLE IF NOT EXISTS [LPC_Cajas Registradora] (TER_CODIGO INTEGER, TER_TIENDA TEXT);
CREATE TABLE IF NOT EXISTS LPC_Observaciones (OBS_Fecha TEXT, OBS_Terminal INTEGER, OBS_Tienda TEXT, OBS_Texto TEXT);
-- The sales by services listing: the invoice headers and tickets of the day, the sales and credit-note views (tables
-- here) and the sales by rate.
CREATE TABLE IF NOT EXISTS FACTURASCAB_N (Fecha DATETIME, TIENDA TEXT, TipoLinea INTEGER, Cantidad REAL, CARGOWEB REAL, TOTAL REAL);
CREATE TABLE IF NOT EXISTS FACTURAS_N (fecha DATETIME, TIENDA TEXT, COMPLETADO BOOLEAN);
CREATE TABLE IF NOT EXISTS ticket (fecha DATETIME, TIENDA TEXT, Estado INTEGER);
CREATE TABLE IF NOT EXISTS ticket_n (fecha DATETIME, TIENDA TEXT, Estado INTEGER);
CREATE TABLE IF NOT EXISTS VENTA_VISTA_VENTAS_ABONO (fecha DATETIME, TIENDA TEXT, TIENDA_F TEXT, TIENDA_OP TEXT, NUMFACTURA INTEGER, EJERCICIO INTEGER, Factura INTEGER, NUMEF TEXT, SUPLIDOS REAL, ESTADO INTEGER, CANTIDAD REAL, DESCRIPCION TEXT, VENDEDOR TEXT, CAJA TEXT, TIPOLINEA INTEGER, FORMAPAGO TEXT, BASE REAL, IVA REAL, TOTAL REAL);
CREATE TABLE IF NOT EXISTS VENTA_VISTA_VENTAS_ABONO_N (fecha DATETIME, TIENDA TEXT, TIENDA_F TEXT, TIENDA_OP TEXT, NUMFACTURA INTEGER, EJERCICIO INTEGER, Factura INTEGER, NUMEF TEXT, SUPLIDOS REAL, ESTADO INTEGER, CANTIDAD REAL, DESCRIPCION TEXT, VENDEDOR TEXT, CAJA TEXT, TIPOLINEA INTEGER, FORMAPAGO TEXT, BASE REAL, IVA REAL, TOTAL REAL);
CREATE TABLE IF NOT EXISTS VENTA_VISTA_VENTAS_ABONO_N_COMPLETADO (fecha DATETIME, TIENDA TEXT, TIENDA_F TEXT, TIENDA_OP TEXT, NUMFACTURA INTEGER, EJERCICIO INTEGER, Factura INTEGER, NUMEF TEXT, SUPLIDOS REAL, ESTADO INTEGER, CANTIDAD REAL, DESCRIPCION TEXT, VENDEDOR TEXT, CAJA TEXT, TIPOLINEA INTEGER, FORMAPAGO TEXT, BASE REAL, IVA REAL, TOTAL REAL);
CREATE TABLE IF NOT EXISTS VENTA_VISTA_VENTAS_ABONO_CREDITO (fecha DATETIME, TIENDA TEXT, TIENDA_F TEXT, TIENDA_OP TEXT, NUMFACTURA INTEGER, EJERCICIO INTEGER, Factura INTEGER, NUMEF TEXT, SUPLIDOS REAL, ESTADO INTEGER, CANTIDAD REAL, DESCRIPCION TEXT, VENDEDOR TEXT, CAJA TEXT, TIPOLINEA INTEGER, FORMAPAGO TEXT, BASE REAL, IVA REAL, TOTAL REAL);
CREATE TABLE IF NOT EXISTS VENTA_BASE_TARIFA (fecha DATETIME, TIENDA TEXT, TARIFA TEXT, UNIDADES REAL, IMPORTE REAL);
-- The daily cash listing: the terminal of each order, and the shop of each cash movement (029's MOVIMIENTO_CAJA: its
-- entries and withdrawals).
ALTER TABLE pedidosventa ADD COLUMN terminal TEXT;
ALTER TABLE MOVIMIENTO_CAJA ADD COLUMN tienda TEXT;
-- The customer history listing: the invoices, tickets, debts and returns of a customer (FACTURAS, with their lines), the payment
-- methods and their codes (F cash, A card, B voucher...) and the articles' product type.
ALTER TABLE FACTURAS ADD COLUMN Numero INTEGER;
ALTER TABLE FACTURAS ADD COLUMN Cliente INTEGER;
ALTER TABLE FACTURAS ADD COLUMN Tienda TEXT;
ALTER TABLE FACTURAS ADD COLUMN Fecha DATETIME;
ALTER TABLE FACTURAS ADD COLUMN FechaPago DATETIME;
ALTER TABLE FACTURAS ADD COLUMN Tipo_Factura TEXT;
ALTER TABLE FACTURAS ADD COLUMN FormaPago INTEGER;
ALTER TABLE FACTURAS ADD COLUMN Iva REAL;
ALTER TABLE FACTURAS ADD COLUMN Rec_Eq REAL;
ALTER TABLE FACTURAS ADD COLUMN IMPORTE_A_CUENTA REAL;
ALTER TABLE FACTURAS ADD COLUMN Empresa TEXT;
ALTER TABLE FACTURAS ADD COLUMN Ruta TEXT;
CREATE TABLE IF NOT EXISTS formasPago (Codigo INTEGER, descripcion TEXT, Tienda TEXT, fechahora DATETIME, idTienda TEXT, Orden INTEGER, Nombre TEXT, Tipo INTEGER, total REAL, formaspago TEXT);
CREATE TABLE IF NOT EXISTS lineasfactura (Factura INTEGER, codigo INTEGER, Concepto TEXT, Cantidad REAL, Subtotal REAL, Empleado TEXT, Talla TEXT, Compartida INTEGER, Tienda TEXT);
ALTER TABLE ARTICULOS ADD COLUMN Tipo_Produ INTEGER;
-- The pending payments listing reads what was paid of each debt by its payment number (026's Principal); the table is
-- 031's (031_ListadosPrincipal.sql), made here first with that column too, as this script runs before 031's.
CREATE TABLE IF NOT EXISTS detalle_pago (fecha DATETIME, importe REAL, tienda TEXT, num_pago INTEGER);
