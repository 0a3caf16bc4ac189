-- 034_ListasPrecios: promotions and discounts (frmPrincipal); one Descuentos row per product of a promotion. A price
-- list (frmAltaTarifa) is a promotion too: its header is a Descuentos row with no product (IdRef), its products and
-- prices are rows of Condiciones.
CREATE TABLE IF NOT EXISTS Descuentos (idDescuento INTEGER, nombre TEXT, FechaDesde DATETIME, FechaHasta DATETIME, IdRef INTEGER, FechaAlta DATETIME);
CREATE TABLE IF NOT EXISTS Publicacion_Ventas (idDescuento INTEGER);
CREATE TABLE IF NOT EXISTS Condiciones (idDescuento INTEGER, IdProducto INTEGER, Codigo TEXT, Precio REAL);
CREATE TABLE IF NOT EXISTS Usuarios_tbl (idioma TEXT);
-- The articles the price list chooses from, under the names the price list reads them.
ALTER TABLE Articulos ADD COLUMN cd_pro TEXT;
ALTER TABLE Articulos ADD COLUMN de_pro TEXT;
ALTER TABLE Articulos ADD COLUMN pv_pro REAL;
ALTER TABLE Articulos ADD COLUMN co_tip INTEGER;
