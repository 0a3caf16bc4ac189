-- 041_Precios: the tables its plain SQL names (module extras, supplier tiles, the tax rate in the price tables).
-- The configuracion table is 037's; its Impuesto column is added there.
CREATE TABLE IF NOT EXISTS MAT_Extras_String_cpl (IdModulo INTEGER, nombrecampo TEXT, ValorModuloExtra TEXT);
CREATE TABLE IF NOT EXISTS PRO_Proveedores_Cpl (Codigo TEXT, Nombre TEXT, CodigoProv TEXT, NombreGrupo TEXT, Baja TEXT);
CREATE TABLE IF NOT EXISTS PreciosEstable (Impuesto TEXT);
CREATE TABLE IF NOT EXISTS precios (Impuesto TEXT);
CREATE TABLE IF NOT EXISTS __Vistaprecios (Impuesto TEXT);
-- The FTP port (CargarDatosIniciales); the working-day and folder-layout settings are Configuracion's (037).
CREATE TABLE IF NOT EXISTS AccesoFTP (PuertoFTP INTEGER);
