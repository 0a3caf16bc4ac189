-- 038_ConteoCierreCaja: the tables and columns named by the cash count and till closing forms.
-- tipomoneda is read where monedasentrada is written (the template editor saves into monedasentrada and then rebuilds
-- the count from tipomoneda; emptying monedasentrada brings back the default coins): a query over monedasentrada.
CREATE TABLE IF NOT EXISTS monedasentrada (codigo INTEGER PRIMARY KEY, valor REAL);
CREATE VIEW IF NOT EXISTS tipomoneda AS SELECT codigo, valor AS tipo FROM monedasentrada;
CREATE TABLE IF NOT EXISTS parametros_tpv (conteo_cierre_ciego BOOLEAN, CORREO_EMAIL TEXT);
CREATE TABLE IF NOT EXISTS INFORMACIONEMPRESA (CODIGOEMPRESA INTEGER, idiomaultimo TEXT);
CREATE TABLE IF NOT EXISTS configuracione (cajareal TEXT, verifactu_Emisor TEXT);
CREATE TABLE IF NOT EXISTS cajadiaria (fecha DATETIME, hora TEXT, empleado INTEGER, apertura REAL, idverifactu TEXT, verifactu_Emisor TEXT);
CREATE TABLE IF NOT EXISTS FACTURA_VF (TOTALFACTURA REAL, formadepago TEXT, verifactu_Emisor TEXT, FECHA_FACTURA DATETIME, idcaja INTEGER);
CREATE TABLE IF NOT EXISTS facturacion (totalfactura REAL, formadepago TEXT, verifactu_Emisor TEXT, fecha DATETIME, idcaja INTEGER);
CREATE TABLE IF NOT EXISTS VALE_VF (importetotal REAL, formadepago TEXT, verifactu_Emisor TEXT, fecha DATETIME, idcaja INTEGER);
CREATE TABLE IF NOT EXISTS COMPROBAR (TOTALFACTURA REAL, formadepago TEXT, verifactu_Emisor TEXT, fecha DATETIME, idcaja INTEGER);
CREATE TABLE IF NOT EXISTS comp_restau (TOTALFACTURA REAL, formadepago TEXT, verifactu_Emisor TEXT, fecha DATETIME, idcaja INTEGER);
CREATE TABLE IF NOT EXISTS TICKET_VF (TOTALTICKET REAL, formadepago TEXT, verifactu_Emisor TEXT, fecha DATETIME, FECHA_FACTURA DATETIME, idcaja INTEGER);
-- NumTienda: the shop of a migrated till (configuracione), which ConexionBD writes with the closing row.
CREATE TABLE IF NOT EXISTS CAJA (codcaja INTEGER, fecha DATETIME, hora TEXT, recuento REAL, empleado INTEGER, importe REAL, verifactu_Emisor TEXT, NumTienda TEXT);
CREATE TABLE IF NOT EXISTS horario_caja (aplicacion TEXT, horaapertura DATETIME, horacierre DATETIME);
CREATE TABLE IF NOT EXISTS DependientaTeclas (CodigoDependienta INTEGER, Nombre TEXT, Apellidos TEXT, imagen TEXT, colorBoton TEXT, Clave TEXT, porcentortien REAL, Activo INTEGER);
