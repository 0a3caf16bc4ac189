-- 030_ListadosCajaVentas: the sales that the sales by product listing reads: delivery notes and their lines, the
-- grouped tickets and their lines, the work orders with their order lines, the summer invoices' discounts and the
-- repair orders.
CREATE TABLE IF NOT EXISTS albventa (cod INTEGER, fecha DATETIME, formapago TEXT, tienda TEXT, devuelto BOOLEAN, importeTotalVenta REAL);
CREATE TABLE IF NOT EXISTS lineasalbventa (id INTEGER, idAlbVenta INTEGER, codArticulo INTEGER);
CREATE TABLE IF NOT EXISTS facturasruben (idAlbVenta INTEGER, fecha DATETIME, formapago TEXT, formpago TEXT, tienda TEXT);
CREATE TABLE IF NOT EXISTS lineasfacturasruben (cod_linea_Tabla INTEGER, codArticulo INTEGER, fraOtTemp_2 TEXT, impreso TEXT, idtienda TEXT);
CREATE TABLE IF NOT EXISTS tbordenestrabajo (roST INTEGER, enviado INTEGER, categoria INTEGER, fechaEntrega DATETIME);
CREATE TABLE IF NOT EXISTS lineaspedidovel (id INTEGER, idPedido INTEGER, linea INTEGER, idOrdenTrabajo INTEGER, idArticulo INTEGER, codigo INTEGER, idTienda TEXT, IVA_Aplicado REAL, REQ_Aplicado REAL, fraOtTemp_2 TEXT, impreso TEXT);
CREATE TABLE IF NOT EXISTS facturascabverano (bi REAL, fecha DATETIME, formapago TEXT, tienda TEXT);
CREATE TABLE IF NOT EXISTS ordenestrabajo (id INTEGER, idcliente TEXT, idarticulo INTEGER, fechaentregast DATETIME, idmecanicoproductiv INTEGER, Observaciones TEXT);
-- The sales by employee listing (totalled): the sale lines it sums by tax type, discount, cost and commission.
CREATE TABLE IF NOT EXISTS LDV (FechaVenta DATETIME, CodEmpleado INTEGER, Nombre_Tienda TEXT, Nombre_Producto TEXT, CodTipoIVA INTEGER, prodImpuestoIncluido BOOLEAN, Subtotal REAL, importe_ImpIncluido REAL, importe_Iva REAL, importe_Recargo REAL, importe_Descuento REAL, ImporteDescuento REAL, precio_compra REAL, PorcentajeRepercutir REAL, selPagoComisionGeneral INTEGER);
