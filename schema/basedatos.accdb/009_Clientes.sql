-- 009_Clientes: the tables its given SQL names (regional id, SMS quota, calls and study lines of the appointments panel).
CREATE TABLE IF NOT EXISTS informacionalimentaria (identificacionregional TEXT);
CREATE TABLE IF NOT EXISTS CuotasEnviadasSms (IdCuota INTEGER);
CREATE TABLE IF NOT EXISTS Llamadas (IdLlamada INTEGER, IdCliente INTEGER, FechaLlamada DATETIME, Observaciones TEXT, IdFormulario INTEGER, LlamadaCita INTEGER);
CREATE TABLE IF NOT EXISTS LineasEstudio (IdClienteEstudio INTEGER, Detalle TEXT, Importe REAL);
-- The client code that the file reads from the company table (.2.vb: <db>.dbo.empresa).
ALTER TABLE Empresa ADD COLUMN CodigoCliente INTEGER;
