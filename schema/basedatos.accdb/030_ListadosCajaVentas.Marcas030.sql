-- 030_ListadosCajaVentas: what the sales by brand, payment methods by day and voucher use listings read.
-- By brand: the cash entries, the tickets with their lines (shop and till), the invoices with their lines.
CREATE TABLE IF NOT EXISTS Ok_Caja (Fecha DATETIME, Tienda TEXT, TiendaCaja TEXT, Importe REAL, Origen_Apunte INTEGER, Origen_IDTipoApunte INTEGER, Origen_IDApunte INTEGER, Desde DATETIME);
CREATE TABLE IF NOT EXISTS Ok_CabeceraTickets (IDTICKET INTEGER, NUMTICKET TEXT, TIENDA TEXT, TIENDAORIGEN TEXT, FECHA DATETIME, TIPO INTEGER);
CREATE TABLE IF NOT EXISTS Ok_LineasTickets (IDTICKET INTEGER, TIENDA TEXT, CODART INTEGER, DESCART TEXT, UNID REAL, CODBAR TEXT, TIPOLINEA TEXT, TOTBRUTO REAL, IMPORTEIVA REAL, TOTRECAR REAL, IVA REAL);
CREATE TABLE IF NOT EXISTS ticket_tpv (IdTicket INTEGER, NumDocumento TEXT, Tienda TEXT, TiendaOrigen TEXT, FechaHora DATETIME);
CREATE TABLE IF NOT EXISTS linea_tpv (IdTicket INTEGER, NumDocumento TEXT, Tienda TEXT, Articulo INTEGER, DescArticulo TEXT, Unidades REAL, CodBar TEXT, TipoLinea TEXT, TotBruto REAL, ImporteImpuesto REAL, Recargo REAL, PorcImpuesto REAL);
CREATE TABLE IF NOT EXISTS Ok_CabeceraFacturas (IDFACTURA INTEGER, TIENDA TEXT, TIENDAORIGEN TEXT, FECHA DATETIME, TIPODOC TEXT, SERIE TEXT, NUMFACTURA INTEGER, ESTADO INTEGER);
CREATE TABLE IF NOT EXISTS Ok_LineasFacturas (IDFACTURA INTEGER, TIENDA TEXT, CODART INTEGER, DESCART TEXT, UNID REAL, CODBAR TEXT, TIPOLINEA TEXT, TOTBRUTO REAL, IMPORTEIVA REAL, TOTRECAR REAL, IVA REAL);
-- Payment methods by day: the tickets with their payment amounts, the customers' account payments and the cash outflows.
CREATE TABLE IF NOT EXISTS tickets (fechahora DATETIME, idTienda TEXT, tipodoc INTEGER, formaspago TEXT, total REAL, totalefec REAL, unidades REAL, base REAL, Devolucion REAL, ValesDescuento REAL, ValesGift REAL, Anulada INTEGER, Pendiente_Cobro INTEGER, liquidada INTEGER, Cajon BOOLEAN, Id INTEGER, factura DATETIME, Ticket DATETIME, NoSistema TEXT, Efectivo REAL, Tarjeta REAL, Tarjeta2 REAL, Tarjeta3 REAL, ImporteEntregado2 TEXT, ImporteEntregado3 REAL, ImporteEntregado4 INTEGER, nombre TEXT, IdTrabajador INTEGER, tienda INTEGER);
CREATE TABLE IF NOT EXISTS [_cobrosclientescab] (fecha DATETIME, fechahora DATETIME, idTienda TEXT, formapago INTEGER, formaspago TEXT, efectivo REAL, tarjeta REAL, Total REAL, devolucion REAL);
CREATE TABLE IF NOT EXISTS salidas (fecha DATETIME, Fechahora DATETIME, idTienda TEXT, Concepto TEXT, Importe REAL);
-- Voucher use: the employees, the vouchers each one sold and the sale lines paid with them.
CREATE TABLE IF NOT EXISTS Tbempleados (codigo_Empleado INTEGER, nombre_Empleado TEXT);
CREATE TABLE IF NOT EXISTS Tbvendedores_bonos (Bono_Venta_Bono INTEGER, Cod_Empleado_Venta_Bono INTEGER, Tienda_Venta_Bono TEXT, Fecha_Venta_Bono DATETIME, Fecha_Bono DATETIME, Precio_Venta_Bono REAL);
CREATE TABLE IF NOT EXISTS TbLineasVentas (Cod_BonoAcumulado INTEGER, Fecha_Venta_Linea_Ventas DATETIME, Tienda_Venta TEXT, Tienda_Venta_Linea_Ventas TEXT, TiendaVenta TEXT, Nombre_Linea_Ventas TEXT, descripcion_Linea_Ventas TEXT, Precio_Linea_Ventas REAL, Codigo_Empleado_Venta_Linea_Ventas INTEGER);
