-- 031_ListadosPrincipal: the stock movements that the stock listings (026's Listados_Stock) read.
CREATE TABLE IF NOT EXISTS historicoStock (codigo INTEGER, nombre TEXT, fecha DATETIME, tipo INTEGER, Cantidad REAL, coste REAL, ticket TEXT, pedido INTEGER, empleado INTEGER, ObservacionR TEXT, Cantidad_anterior REAL, Coste_anterior REAL);
