-- 004 Bonos: what the voucher workspace (frm_AltaBono) reads when it loads: the section and service tiles, the services
-- a voucher may be sold for, and the voucher list (views in the program's database, plain tables here).
CREATE TABLE IF NOT EXISTS vis_SeccionesCompletas (codigo INTEGER, Descripcion TEXT, codseccion INTEGER, ColorFondo TEXT);
CREATE TABLE IF NOT EXISTS vis_Servicios (codigo INTEGER, Descripcion TEXT, codseccion INTEGER, activo INTEGER, ColorFondo TEXT);
CREATE TABLE IF NOT EXISTS tbListaServiciosBono (Servicio INTEGER, Tipo TEXT);
CREATE TABLE IF NOT EXISTS vis_BonoPorcentajeAnticipoActivo (codigo INTEGER, codigoBonoPI TEXT, EstadoBono TEXT, tipoPago TEXT, Fecha TEXT);
