-- 030_ListadosCajaVentas: the report tables of the sales by product listing (its lines, the repairs handed out, its
-- captions) and of the sales by tax listing.
CREATE TABLE IF NOT EXISTS TempInforme (Articulo TEXT, Descripcion TEXT, Tipos TEXT, Linea TEXT, Cantidad REAL, IdLinea TEXT, TC TEXT, ReferenciaProv TEXT, vReferencia REAL, Fecha TEXT, Precio TEXT);
CREATE TABLE IF NOT EXISTS servsaliente (Numero INTEGER, Cliente TEXT, idTecnico TEXT, articulo INTEGER, descripcion TEXT, serie TEXT, tiendaOrigen TEXT, ST TEXT);
CREATE TABLE IF NOT EXISTS LIBREINFORMES (Nombre TEXT, Valores TEXT);
CREATE TABLE IF NOT EXISTS LISTADO_VENTASXIMPUESTOS (LOCAL TEXT, EMPRESA TEXT, ESPACIO TEXT, DESDE DATETIME, HASTA DATETIME, COD_DEPENDIENTA TEXT, CONCEPTO TEXT, IMPORTE_LINEA REAL, BASE_IMPONIBLE REAL, IMPUESTO_LINEA REAL);
