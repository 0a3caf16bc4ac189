-- 046_Servicios: the settings its services screen reads on load (migration flags, prices, second tax,
-- the last rate of the machine) and the machine's disk and processor of its stand-alone start.
-- Its services live in SERVICIOS (005_Buscar.sql).
CREATE TABLE IF NOT EXISTS dbo_Hoteles (SQLServer TEXT, NombreBDAgora TEXT, AplicarFactorTBE INTEGER, PrecioconIVAporDefecto INTEGER, NumeroDecimalesTarifa INTEGER);
CREATE TABLE IF NOT EXISTS dbo_Config_Windows (EsHotel BOOLEAN, CodigoFiltro TEXT);
CREATE TABLE IF NOT EXISTS Tarifas (Itm INTEGER, Hotel TEXT, Control INTEGER);
CREATE TABLE IF NOT EXISTS equipos (disco TEXT, procesador TEXT);
