-- 004 Bonos: what the voucher workspace (frm_AltaBono) reads when it loads: the section and service tiles, the services
-- a voucher may be sold for, and the voucher list (views in the program's database, plain tables here).
CREATE TABLE IF NOT EXISTS vis_SeccionesCompletas (codigo INTEGER, Descripcion TEXT, codseccion INTEGER, ColorFondo TEXT);
CREATE TABLE IF NOT EXISTS vis_Servicios (codigo INTEGER, Descripcion TEXT, codseccion INTEGER, activo INTEGER, ColorFondo TEXT);
CREATE TABLE IF NOT EXISTS tbListaServiciosBono (Servicio INTEGER, Tipo TEXT);
CREATE TABLE IF NOT EXISTS vis_BonoPorcentajeAnticipoActivo (codigo INTEGER, codigoBonoPI TEXT, EstadoBono TEXT, tipoPago TEXT, Fecha TEXT);
-- The voucher sale (frm_VenderBono): its employee tiles, the terminal's last voucher customer, and the vouchers sold
-- (Bonos: its line as the sale writes it, with the number and name that the workspace's SQL reads, the refund's mark
-- and the cancellation columns 029's chart reads, since this script runs first).
CREATE TABLE IF NOT EXISTS EMple1 (ID INTEGER, Nombre TEXT, Apellido TEXT, Imagen TEXT, colorBoton TEXT, TipoRes TEXT, TipoRecep INTEGER, Orden INTEGER);
CREATE TABLE IF NOT EXISTS UltimoClienteBono (Terminal TEXT, IdCliente INTEGER, Nombre TEXT);
CREATE TABLE IF NOT EXISTS Bonos (numbono INTEGER, nombre TEXT, IdBono INTEGER, NumSesiones INTEGER, Descripcion TEXT, Descuento REAL, TotalFinal REAL, IvaBono REAL, ImpuestoBono REAL, IdEmpleado INTEGER, NombreEmpleado TEXT, Tabla TEXT, Devuelto INTEGER, ID_BONO_TEMP INTEGER, FECHA_CANCEL TEXT);
-- A voucher's consumptions (the workspace lists and deletes them) and the cancellation (frm_EliminacionBono): the
-- voucher's invoice lines and its customer's voucher, the customers, their employees and the invoice series.
CREATE TABLE IF NOT EXISTS bonohistorico (numbono INTEGER, indice INTEGER, fecha TEXT, empleado TEXT, nfact INTEGER);
CREATE TABLE IF NOT EXISTS hfacturacion_lineas (idFactura INTEGER, numFactura INTEGER, Id_bono INTEGER, IdCliente INTEGER, idservicio INTEGER, tipoLinea TEXT, Precio REAL, unds INTEGER, serviciosUtilizados INTEGER, servicio_bono_facturado INTEGER, NumeroRelacionadoBono TEXT, fecha TEXT, activado INTEGER, time_stamp TEXT);
CREATE TABLE IF NOT EXISTS bonosClientes (idFactura INTEGER, serviciosUtilizados INTEGER, activado INTEGER, time_stamp TEXT);
CREATE TABLE IF NOT EXISTS clientef (Numero INTEGER, nombre TEXT, picture TEXT, sexo TEXT, empleado INTEGER);
CREATE TABLE IF NOT EXISTS hempleados (idEmpleadoEntrada INTEGER, empleado TEXT, sexo TEXT, cargoEmpresa TEXT, idseccion INTEGER);
CREATE TABLE IF NOT EXISTS gestion (empleado INTEGER, Color TEXT);
CREATE TABLE IF NOT EXISTS hseries_facturacion (prefijo INTEGER);
-- The refund (frm_DevolucionBono) when it loads: the refund ticket's print settings and whether it prints (lImprFiso
-- 'S'), the company's invoicing (migration) data and its refund numbering, by company (nidempr; Empresa's columns are
-- in 005_Buscar.sql, which creates it).
CREATE TABLE IF NOT EXISTS ConfiguracionAjustes (nidempr INTEGER, cMantelBa TEXT, nAltCabeBn REAL, cAltoFoBn TEXT, cRazonSeBn TEXT, lImprFiso TEXT);
CREATE TABLE IF NOT EXISTS Empresa_Facturar (nidempr INTEGER, nLiquiBO INTEGER, NomberFa TEXT, cNomberLi TEXT, cNomFisi TEXT);
CREATE TABLE IF NOT EXISTS TicketDevolucionBono (nidempr INTEGER, cNumeDevo INTEGER);
