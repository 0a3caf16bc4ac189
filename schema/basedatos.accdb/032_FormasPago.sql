-- 032_FormasPago: the settings its payment-method screen reads on load and the last code given to a method
-- (Formas_Pago itself is in 024_Recuperar.sql).
CREATE TABLE IF NOT EXISTS PVConfiguracion (LeerPantallas INTEGER, MantenimientoZonas INTEGER, ComprobarMaxItems INTEGER, ColorActivado BOOLEAN);
CREATE TABLE IF NOT EXISTS PVConfig (ConTPV BOOLEAN, NombreFormapago TEXT);
CREATE TABLE IF NOT EXISTS FLicencias (aplicacion TEXT, codFormaPago INTEGER);
CREATE TABLE IF NOT EXISTS Codigo_idEmpresa_Idioma (codFormaPago INTEGER);
