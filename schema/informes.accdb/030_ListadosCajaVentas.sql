-- 030_ListadosCajaVentas: the report tables of the refunds (and gift cards), accounting summary, daily totals and sales by employee (totalled) listings.
CREATE TABLE IF NOT EXISTS Lis_Caja_Abonos (Importe_Abono REAL, Codigo INTEGER, Cliente TEXT, Usuario TEXT, TipoPago TEXT, CODIGO_Articulo TEXT, Precio_Vale REAL, RestarImporteVale REAL, Precio_CREDITO REAL, Importe_Cupon REAL, Serie INTEGER, Numero REAL, Importe REAL, NumAbono INTEGER, ImporteGeneraAbono REAL, NomAsociado TEXT, Apellido1Asociado TEXT, Apellido2Asociado TEXT);
CREATE TABLE IF NOT EXISTS Lis_Caja_Usuarios (Usuario_NomMaq TEXT, Espacio TEXT, Desde DATETIME, Hasta DATETIME, Efectivo REAL, Tarjeta REAL, Vale REAL, NumAbono INTEGER);
CREATE TABLE IF NOT EXISTS EncabFacSinListar (DescripAgrupaciones TEXT, Proveedor TEXT, Telefono TEXT, Poblacion TEXT, N_Documento TEXT, Cod_Tienda TEXT, Tipo_Vta TEXT, Nom_Prv TEXT, NIF_Prv TEXT, cod_Forma_Pago TEXT, Subtotal REAL, Base_Imponible REAL, Cuota_Iva REAL, Descuento REAL, tipoventa TEXT, Nom_Empresa TEXT, Espacio TEXT, Ventas_Mini REAL, Desde TEXT, Hasta TEXT);
CREATE TABLE IF NOT EXISTS Auxiliar (Codigo INTEGER, Concepto TEXT, Importe REAL, DE_titulo TEXT, DE_p1 TEXT, DE_p2_a TEXT, DE_p2_b TEXT, DE_p1_orden INTEGER, DE_suma2 REAL);
CREATE TABLE IF NOT EXISTS ListadosTotales (Total REAL);
-- The daily totals listing updates its one total row, and writes its captions (Listados14 to 20) and the migrated shop.
INSERT INTO ListadosTotales (Total) VALUES (0);
CREATE TABLE IF NOT EXISTS Listados14 (Texto TEXT);
CREATE TABLE IF NOT EXISTS Listados15 (Texto TEXT);
CREATE TABLE IF NOT EXISTS Listados16 (Texto TEXT);
CREATE TABLE IF NOT EXISTS Listados17 (Texto TEXT);
CREATE TABLE IF NOT EXISTS Listados18 (Texto TEXT);
CREATE TABLE IF NOT EXISTS Listados19 (Texto TEXT);
CREATE TABLE IF NOT EXISTS Listados20 (Texto TEXT);
CREATE TABLE IF NOT EXISTS ParamTpv (Idtienda TEXT);
CREATE TABLE IF NOT EXISTS ListadosConsulta (Codigo INTEGER, Empresa TEXT, Listado TEXT, Espacio TEXT, Desde DATETIME, Hasta DATETIME);
-- The cash by employee listing: the cash count, each employee's line, the summary lines and the printed listings.
CREATE TABLE IF NOT EXISTS caja (id_caja INTEGER PRIMARY KEY AUTOINCREMENT, CAJ_FECHA DATETIME, CAJ_Diferencia REAL, CAJ_tienda TEXT);
CREATE TABLE IF NOT EXISTS listadoventasdependientas (id_caja INTEGER, empresa TEXT, tienda TEXT, desde DATETIME, hasta DATETIME, idCodigoVenta INTEGER, Dependienta TEXT, total REAL, Efectivo REAL, TipoMov TEXT, Tarjeta REAL, TCredito REAL, TipoMovTCredito TEXT, ImpEntregasCta REAL, TipoMovEntregasCta TEXT);
CREATE TABLE IF NOT EXISTS informeaux (campoOrden INTEGER, importe1 REAL, texto1 TEXT, texto2 TEXT, texto3 TEXT, texto4 TEXT, texto5 TEXT, texto6 TEXT, texto7 TEXT, texto8 TEXT, texto9 TEXT, texto10 TEXT);
CREATE TABLE IF NOT EXISTS ListadosImpresos (Listado TEXT, FechaListado DATETIME);
-- The packs (spa) listing: its lines (by position: base, taxes, units, total...), its detail and its totals.
CREATE TABLE IF NOT EXISTS ListadoVentasSpa (Tpv TEXT, Base REAL, Impuestos REAL, Cliente TEXT, NombreCliente TEXT, CodCli TEXT, Articulo TEXT, ImporteLinea REAL, Precio REAL, Unidades TEXT, FechaVenta DATETIME, Tipo INTEGER, Descripcion TEXT, Hora TEXT, Subtitulo1 TEXT, Subtitulo2 TEXT, Total REAL, Subtitulo3 TEXT, Subtitulo4 TEXT, Entregado TEXT, Clase TEXT);
CREATE TABLE IF NOT EXISTS ListadoVentasSpaDetalle (Factura TEXT, Fecha TEXT, Linea TEXT, Ensamblados TEXT, Id TEXT, Articulo TEXT, Hora TEXT, Base TEXT, Impuestos TEXT, Unidades TEXT, Total TEXT, Tpv TEXT, Clase TEXT, Cantidad TEXT, Subtitulo1 TEXT, Subtitulo2 TEXT, Subtitulo3 TEXT, Subtitulo4 TEXT, Subtitulo5 TEXT, Subtitulo6 TEXT, Subtitulo7 TEXT, Subtitulo8 TEXT, Subtitulo9 TEXT, Subtitulo10 TEXT, Subtitulo11 TEXT, Subtitulo12 TEXT, Subtitulo13 TEXT, Totales TEXT);
CREATE TABLE IF NOT EXISTS current_account (subject TEXT, reference_invoice_ref TEXT, date_invoice_general_new TEXT, tipo_pago_id TEXT, base_liquidable REAL, importe_impuesto REAL, importe_after_taxes REAL, entity_invoice_id REAL, bank_account_id REAL, payment_mode_id REAL, Tpv TEXT, ReportType TEXT);
-- The pending payments listing.
CREATE TABLE IF NOT EXISTS informeventa (emp_nombre TEXT, espacio TEXT, codCliente TEXT, codArt TEXT, descArticulo TEXT, cuota TEXT, IvasinDto REAL, unidades TEXT, desFormaPago TEXT, numFactura TEXT, importeBaseImponible TEXT, desArticulo TEXT, importeIvaIncluido TEXT, ivaIncluido TEXT, codArticulo TEXT, importePendiente TEXT, porcentajeIva TEXT);
-- The sales by payment method listing: its lines (by register and document), summary rows and captions, by line type.
CREATE TABLE IF NOT EXISTS TablaAuxiliarInformes (TipoLinea TEXT, Registro_ INTEGER, Documento TEXT, Concepto TEXT, Iniciales TEXT, Texto TEXT, Cantidad REAL);
-- The sales by hour listing (its lines by hour and its totals, by idTabla) and the modified invoices listing.
CREATE TABLE IF NOT EXISTS DatosFechasListados (idTabla INTEGER, Fecha1 DATETIME, Fecha2 DATETIME, Nombre1 TEXT, Nombre2 TEXT, TotalLitros1 REAL, TotalLitros2 REAL, Fijo_Gerencia TEXT, Empresa TEXT, tienda TEXT, FechaD DATETIME, FechaH DATETIME, Hora INTEGER, Cantidad1 REAL, Cantidad2 TEXT, Precio1 REAL);
CREATE TABLE IF NOT EXISTS DFacturasModificadas (CodAccion TEXT, N_S TEXT, Numero_Factura TEXT, FechaHora TEXT, Usuario TEXT, Columna6 TEXT, Columna7 TEXT);
-- The customer history listing: its lines, totals and captions, and its header.
CREATE TABLE IF NOT EXISTS ListadoHistoricoClientes (idF INTEGER, cliente TEXT, clienteE TEXT, nombre TEXT, apellidos TEXT, concepto TEXT, empleado TEXT, idtienda TEXT, tipoProducto INTEGER, TotalImpuesto REAL, TotalSinIImpuesto REAL, totalmasimpuesto REAL, impuestos REAL, formapago TEXT, cuenta TEXT, Texto1 TEXT, Texto2 TEXT, Texto3 TEXT, Texto4 TEXT, Texto5 TEXT, Texto6 TEXT, Texto7 TEXT, Texto8 TEXT, Texto9 TEXT, Texto10 TEXT, Texto11 TEXT, Texto12 TEXT, Texto13 TEXT, Texto14 TEXT, Texto15 TEXT, Texto16 TEXT, Texto17 TEXT, Texto18 TEXT, Texto19 TEXT, Texto20 TEXT, Texto21 TEXT, Texto22 TEXT, Texto23 TEXT, Texto24 TEXT, Texto25 TEXT, Texto26 TEXT, Texto27 TEXT);
CREATE TABLE IF NOT EXISTS EmpresaHistoricoClientes (numero TEXT, clienteEmpresa TEXT, nombre TEXT, Desde DATETIME, Hasta DATETIME);
