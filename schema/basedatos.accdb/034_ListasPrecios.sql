-- 034_ListasPrecios: promotions and discounts (frmPrincipal); one Descuentos row per product of a promotion.
CREATE TABLE IF NOT EXISTS Descuentos (idDescuento INTEGER, nombre TEXT, FechaDesde DATETIME, FechaHasta DATETIME, IdRef INTEGER);
CREATE TABLE IF NOT EXISTS Publicacion_Ventas (idDescuento INTEGER);
CREATE TABLE IF NOT EXISTS Condiciones (idDescuento INTEGER);
CREATE TABLE IF NOT EXISTS Usuarios_tbl (idioma TEXT);
