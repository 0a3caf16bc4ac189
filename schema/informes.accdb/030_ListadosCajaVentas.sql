-- 030_ListadosCajaVentas: the report tables of the refunds, accounting summary and daily totals listings.
CREATE TABLE IF NOT EXISTS Lis_Caja_Abonos (Importe_Abono REAL, Codigo INTEGER, Cliente TEXT, Usuario TEXT, TipoPago TEXT, CODIGO_Articulo TEXT, Precio_Vale REAL, RestarImporteVale REAL, Precio_CREDITO REAL, Importe_Cupon REAL);
CREATE TABLE IF NOT EXISTS Lis_Caja_Usuarios (Usuario_NomMaq TEXT, Espacio TEXT, Desde DATETIME, Hasta DATETIME, Efectivo REAL, Tarjeta REAL, Vale REAL, NumAbono INTEGER);
CREATE TABLE IF NOT EXISTS EncabFacSinListar (DescripAgrupaciones TEXT, Proveedor TEXT, Telefono TEXT, Poblacion TEXT, N_Documento TEXT, Cod_Tienda TEXT, Tipo_Vta TEXT, Nom_Prv TEXT, NIF_Prv TEXT, cod_Forma_Pago TEXT, Subtotal REAL, Base_Imponible REAL, Cuota_Iva REAL, Descuento REAL, tipoventa TEXT, Nom_Empresa TEXT, Espacio TEXT, Ventas_Mini REAL, Desde TEXT, Hasta TEXT);
CREATE TABLE IF NOT EXISTS Auxiliar (Codigo INTEGER, Concepto TEXT, Importe REAL);
CREATE TABLE IF NOT EXISTS ListadosTotales (Total REAL);
CREATE TABLE IF NOT EXISTS ListadosConsulta (Codigo INTEGER, Empresa TEXT, Listado TEXT, Espacio TEXT, Desde DATETIME, Hasta DATETIME);
