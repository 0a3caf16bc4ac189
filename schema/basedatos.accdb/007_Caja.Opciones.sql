-- 007 Caja, till options: what the options screen loads first (maestro, and the till tables whose presence it checks,
-- which the code names without columns), the settings row (expiry days of gift cards, vouchers and refunds, password on employee
-- change), the articles' ask-for-quantity flag (with the columns the sale reads from the same table), the till notes, the
-- expenses and their concepts, and the customers' bonus sessions.
CREATE TABLE IF NOT EXISTS Configuracion_BD (Configuracion_BD_ID INTEGER PRIMARY KEY, DiasValidez_TarjetaRegalo INTEGER, DiasValidez_ValeDescuento INTEGER, DiasValidez_Devoluciones INTEGER, PwdCambioEmp TEXT);
CREATE TABLE IF NOT EXISTS ObservacionesCaja (FechaHistorico DATETIME, FechaHoraFinal TEXT, Automatica TEXT, Observacion TEXT, Empleado INTEGER, Estado INTEGER, CodigoCentro TEXT);
CREATE TABLE IF NOT EXISTS Caja_Gastos (Dia TEXT, Fecha DATETIME, Hora TEXT, Empleado TEXT, Cantidad REAL, Concepto TEXT);
CREATE TABLE IF NOT EXISTS Caja_GastosPre (Concepto TEXT);
CREATE TABLE IF NOT EXISTS ConSesiones (idBono INTEGER, codServicio INTEGER, servicio INTEGER, Descripcion TEXT, Sesiones INTEGER, Consumido INTEGER, fechaCaducidad TEXT, cliente INTEGER, company TEXT);
CREATE TABLE IF NOT EXISTS maestro (numaso INTEGER, codvar INTEGER, valortexto TEXT, texto2 TEXT);
CREATE TABLE IF NOT EXISTS TB_CAJA (Id INTEGER PRIMARY KEY);
CREATE TABLE IF NOT EXISTS TB_CAJA_CLNC (Id INTEGER PRIMARY KEY);
CREATE TABLE IF NOT EXISTS TB_CAJA_TS_DTLL (Id INTEGER PRIMARY KEY);
CREATE TABLE IF NOT EXISTS TB_CAJA_PRTY_ACC (Id INTEGER PRIMARY KEY);
CREATE TABLE IF NOT EXISTS Articulos (Articulos_ID INTEGER PRIMARY KEY, Codigo TEXT, Pedir_Cant_SN TEXT, ArticulosId INTEGER, Clave TEXT, Contenido TEXT, IDARTICULO INTEGER, CODARTICULO TEXT, DESCRIP TEXT, NOMBRE_ TEXT, PRECVENTA REAL, Id INTEGER, Nombre TEXT, hosteleria BOOLEAN);
