-- 030_ListadosCajaVentas: the report table of the one product listing (its lines) and the totals and captions it
-- writes in configuracion.
CREATE TABLE IF NOT EXISTS ListVentasUnProducto (Factura DATETIME, Fecha DATETIME, NombreTienda TEXT, Producto TEXT, Id INTEGER, CodArticulo INTEGER, NombreTarifa TEXT, EntradaBruto REAL, cliente TEXT, Trabajador TEXT, IdTrabajador INTEGER, SalidaBruto REAL, Bruto REAL, baseimp REAL, IvaReal REAL, importebase REAL, AlbNum TEXT, AlbSerie TEXT);
CREATE TABLE IF NOT EXISTS configuracion (campo1 TEXT, campo2 TEXT, valor TEXT);
