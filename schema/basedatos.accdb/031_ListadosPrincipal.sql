-- 031_ListadosPrincipal: the stock movements and the sales (invoices, cancelled invoices, credit notes, debts) that
-- the listings its menu opens (026's Listados_Stock and Listados_Estadisticas) read.
CREATE TABLE IF NOT EXISTS historicoStock (codigo INTEGER, nombre TEXT, fecha DATETIME, tipo INTEGER, Cantidad REAL, coste REAL, ticket TEXT, pedido INTEGER, empleado INTEGER, ObservacionR TEXT, Cantidad_anterior REAL, Coste_anterior REAL);
CREATE TABLE IF NOT EXISTS cabecera_factura (numero INTEGER, fechaventa DATETIME, cliente INTEGER, pago INTEGER, empleado INTEGER, total REAL, tienda TEXT, pagoValeDescuento REAL, terminal TEXT, impuestoincluido BOOLEAN, impuesto REAL, descuento REAL, recargo REAL, camarero TEXT, hora DATETIME);
CREATE TABLE IF NOT EXISTS detalle_factura (num_factura INTEGER, codigo INTEGER, producto TEXT, unidades REAL, precio REAL, impuesto REAL, impuesto_2 REAL, tipoimpuesto TEXT, codempleado INTEGER, nombreempleado TEXT, tipo_venta TEXT, codproductotextil TEXT, tienda TEXT, precio_unit REAL, descuento REAL, recargo REAL, ProductoDeMenu BOOLEAN, Menu BOOLEAN, borrar BOOLEAN, MargenComercial REAL, coste REAL, Num_Arreglo INTEGER);
CREATE TABLE IF NOT EXISTS cabecera_factura_1 (numero INTEGER, fechaventa DATETIME, cliente INTEGER, pago INTEGER, empleado INTEGER, total REAL, tienda TEXT, hora DATETIME, pagoValeDescuento REAL);
CREATE TABLE IF NOT EXISTS detalle_factura_1 (num_factura INTEGER, codigo INTEGER, producto TEXT, unidades REAL, precio REAL, impuesto REAL, impuesto_2 REAL, tipoimpuesto TEXT, codempleado INTEGER, nombreempleado TEXT, tipo_venta TEXT, codproductotextil TEXT, tienda TEXT, coste REAL, MargenComercial REAL, Num_Arreglo INTEGER, precio_unit REAL);
CREATE TABLE IF NOT EXISTS cabecera_factura_anulaciones (numero INTEGER, fechaventa DATETIME, cliente INTEGER, pago INTEGER, empleado INTEGER, total REAL, tienda TEXT, borrar INTEGER, hora DATETIME, impuestoincluido BOOLEAN);
CREATE TABLE IF NOT EXISTS detalle_factura_anulaciones (num_factura INTEGER, codigo INTEGER, producto TEXT, unidades REAL, precio REAL, impuesto REAL, impuesto_2 REAL, tipoimpuesto TEXT, codempleado INTEGER, nombreempleado TEXT, tipo_venta TEXT, codproductotextil TEXT, tienda TEXT, precio_unit REAL, descuento REAL);
CREATE TABLE IF NOT EXISTS cabecera_abono (numero INTEGER, fechaventa DATETIME, cliente INTEGER, pago INTEGER, empleado INTEGER, total REAL, tienda TEXT, caracteristicaventa TEXT, num_factura INTEGER, impuestoincluido BOOLEAN, impuesto REAL, descuento REAL, recargo REAL, camarero TEXT, hora DATETIME, FacturaPeruChile BOOLEAN, terminal TEXT, numcierre INTEGER);
CREATE TABLE IF NOT EXISTS detalle_abono (num_abono INTEGER, codigo INTEGER, producto TEXT, unidades REAL, precio REAL, impuesto REAL, impuesto_2 REAL, tipoimpuesto TEXT, codempleado INTEGER, nombreempleado TEXT, tipo_venta TEXT, codproductotextil TEXT, tienda TEXT, precio_unit REAL, descuento REAL, recargo REAL, ProductoDeMenu BOOLEAN, Menu BOOLEAN, num_factura INTEGER, coste REAL, MargenComercial REAL);
-- The receipts (boletas) that the statistics menu's products sold listing and the sales by hours chart read beside the
-- invoices.
CREATE TABLE IF NOT EXISTS cabecera_boleta (numero INTEGER, fechaventa DATETIME, impuestoincluido BOOLEAN, cliente INTEGER, pago INTEGER, total REAL, impuesto REAL, descuento REAL, recargo REAL, camarero TEXT, clientellevar TEXT, hora DATETIME);
CREATE TABLE IF NOT EXISTS detalle_boleta (num_factura INTEGER, codigo INTEGER, producto TEXT, unidades REAL, precio REAL, impuesto REAL, precio_unit REAL, descuento REAL, recargo REAL, ProductoDeMenu BOOLEAN, Menu BOOLEAN);
CREATE TABLE IF NOT EXISTS cabecera_pago (num_factura INTEGER, importe REAL, estado INTEGER, tienda TEXT);
CREATE TABLE IF NOT EXISTS detalle_pago (fecha DATETIME, importe REAL, tienda TEXT);
CREATE TABLE IF NOT EXISTS formapago (codigo INTEGER, nombre TEXT, tienda TEXT, codpago INTEGER, descripcion TEXT);
CREATE TABLE IF NOT EXISTS seccion (codigo INTEGER, nombre TEXT);
CREATE TABLE IF NOT EXISTS caja_inicial (fecha DATETIME, empleado INTEGER, importe REAL, tienda TEXT);
-- The printers of each terminal (and the zone each prints, which the reprint screen reads), the e-invoicing settings
-- and the price-list prices that the labels screen reads.
CREATE TABLE IF NOT EXISTS impresoras (terminal TEXT, tipo TEXT, impresora TEXT, secuencia_corte TEXT, puerto TEXT, numcaracteres INTEGER, codigo INTEGER, fuente TEXT);
CREATE TABLE IF NOT EXISTS impresoraterminal (codigo INTEGER, zonaimpresion INTEGER);
CREATE TABLE IF NOT EXISTS varios_param (param TEXT, valor TEXT);
CREATE TABLE IF NOT EXISTS opciones_terminal (terminal TEXT, identificador TEXT);
CREATE TABLE IF NOT EXISTS detalle_precio (identificador INTEGER, producto INTEGER, precio REAL);
-- The cash closings that the closings reprint lists, and the supplier orders and their lines that the orders reprint lists.
CREATE TABLE IF NOT EXISTS cierre_caja (fecha DATETIME, hora DATETIME, numcierrecaja INTEGER, nom_empleado TEXT, recuento REAL, tarjeta REAL, caja REAL);
CREATE TABLE IF NOT EXISTS pedidos (cod INTEGER, fecha DATETIME, Proveedor INTEGER);
CREATE TABLE IF NOT EXISTS PedidosDet (pedido INTEGER, producto INTEGER, coste REAL, unidades REAL);
-- The translations of the listings' captions (Principal.traducirTexto reads traduccion by caption and numbers new ones by
-- identificador): the same table as 008's languages, with its other column set.
ALTER TABLE Traducciones ADD COLUMN identificador INTEGER;
ALTER TABLE Traducciones ADD COLUMN caption TEXT;
ALTER TABLE Traducciones ADD COLUMN traduccion TEXT;
-- The country of the regional settings (its first row's nombre, Chile or Peru, turns on receipts), which the menus'
-- sales listings, charts and statistics read.
CREATE TABLE IF NOT EXISTS ConfiguracionRegional (bandera TEXT, nombre TEXT);
