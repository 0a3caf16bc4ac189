-- 030_ListadosCajaVentas: what the one product listing reads beside the tickets (their columns are in
-- 030_ListadosCajaVentas.Marcas030.sql), the articles (007_Caja.Opciones.sql) and the payment methods
-- (031_ListadosPrincipal.sql): the ticket lines, and the delivery notes with their lines.
CREATE TABLE IF NOT EXISTS LineasTicket (IdTicket INTEGER, IdArticulo INTEGER, PVP REAL, ivaU REAL, dtoU REAL);
CREATE TABLE IF NOT EXISTS Albaranes (Id INTEGER, Fecha DATETIME, Nombre TEXT, CODPAGO INTEGER, NUMALB TEXT, Serie TEXT, Tienda INTEGER);
CREATE TABLE IF NOT EXISTS LineasAlbaran (IdAlbaran INTEGER, IdArticulo INTEGER, PVP REAL, Cantidad REAL, ivaU REAL, dtoU REAL, Coste REAL, tipolinea INTEGER);
