-- 022_FacturacionElectronica: las credenciales de la hacienda y las tablas donde se anota el estado de un comprobante
-- (las que nombran ConsultaFacturaCH y ConsultaFacturaEC).
CREATE TABLE IF NOT EXISTS Parameters (Usuario_hacienda TEXT, Clave_hacienda TEXT);
CREATE TABLE IF NOT EXISTS EmisorGeneral (Caracteristica_ContrasenaProv TEXT, Caracteristica_TokenHacienda TEXT);
CREATE TABLE IF NOT EXISTS Recepcion_BC (Correlativo TEXT);
CREATE TABLE IF NOT EXISTS EncabezadoNotasCR (Clave TEXT);
