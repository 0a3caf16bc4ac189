-- 030_ListadosCajaVentas: what the delivery notes, discount vouchers and gift cards listings read. The delivery notes'
-- sale lines (HISTORICO; historico_t for the clothing and shoe programs), the vouchers issued and the gift card
-- buyers' names (Usuarios, made by 008).
CREATE TABLE IF NOT EXISTS HISTORICO (NUMSER INTEGER, TICKET INTEGER, FECHA DATETIME, TIENDA TEXT, TotalSiva REAL, Can REAL, PCos REAL, CosteBase REAL, nombre TEXT, ventas REAL, MovtoCantidad REAL, MovtoDescripcion TEXT, MovtoEmpleado TEXT, MovtoVentaCompartida INTEGER, MovtoVtaArticCodigo INTEGER, MovtoTipo TEXT, MovtoImporte REAL, MovtoDescuento REAL, MovtoDescuento2 REAL, MovtoTalla TEXT, CLIENTE TEXT, NUMTICKET INTEGER);
CREATE TABLE IF NOT EXISTS historico_t (MovtoNumSerie INTEGER, MovtoCantidad REAL, MovtoDescripcion TEXT, MovtoEmpleado TEXT, MovtoVentaCompartida INTEGER, MovtoVtaArticCodigo INTEGER, MovtoTipo TEXT, MovtoImporte REAL, MovtoDescuento REAL, MovtoDescuento2 REAL, MovtoTalla TEXT);
CREATE TABLE IF NOT EXISTS RESUMEN_EMISION_VALES_DESCUENTO (fecha DATETIME, codtienda TEXT, codcaja TEXT, numerovale TEXT, cliente INTEGER, descrip_cliente TEXT, esvale INTEGER);
ALTER TABLE Usuarios ADD COLUMN Codigo INTEGER;
ALTER TABLE Usuarios ADD COLUMN Primer_Nombre TEXT;
ALTER TABLE Usuarios ADD COLUMN Segundo_Nombre TEXT;
ALTER TABLE Usuarios ADD COLUMN Apellidos TEXT;
