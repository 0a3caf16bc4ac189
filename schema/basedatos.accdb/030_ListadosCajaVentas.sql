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
CREATE TABLE IF NOT EXISTS Facturas_TarjetaRegalo (Numero INTEGER, Fecha DATETIME, Importe REAL, codFormaPago INTEGER);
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
