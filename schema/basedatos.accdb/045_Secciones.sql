-- 045_Secciones: the options its sections form reads on load (142 migration, 386 and 864); its own columns of
-- Secciones are in 005_Buscar.sql, which creates that table.
CREATE TABLE IF NOT EXISTS Opciones (CodOpcion INTEGER, Valor INTEGER, ValorCadena TEXT, ValorMemo TEXT, nombre TEXT, direccion TEXT, CIF TEXT, modulofacturas BOOLEAN, iva BOOLEAN);
