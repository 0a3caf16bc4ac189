-- 026_ListadosEstadisticasStockAgendaB: the report tables (the informes connection) and the tables its listings read.
CREATE TABLE IF NOT EXISTS informes (Texto1 TEXT, Texto2 TEXT, Texto3 TEXT, Texto4 TEXT, Texto5 TEXT, Texto6 TEXT, Texto7 TEXT, Texto8 TEXT, Texto9 TEXT, Texto10 TEXT, Texto11 TEXT, Texto12 TEXT, Texto13 TEXT, Texto14 TEXT, Texto15 TEXT, Texto16 TEXT, Texto17 TEXT, Texto18 TEXT, Texto19 TEXT, Texto20 TEXT, Texto21 TEXT, Texto22 TEXT, Texto23 TEXT, Texto24 TEXT, Texto25 TEXT, Texto26 TEXT, Texto27 TEXT, Texto28 TEXT, Texto29 TEXT, Texto30 TEXT, Texto31 TEXT, Texto32 TEXT, Texto33 TEXT, Texto34 TEXT, Texto35 TEXT, Numerico1 REAL, Numerico2 REAL, Numerico3 REAL, Numerico4 REAL, Numerico5 REAL, Numerico6 REAL, Numerico7 REAL, Numerico8 REAL, Numerico9 REAL, Numerico10 REAL, Numerico11 REAL, Numerico12 REAL, Numerico13 REAL, Numerico14 REAL, Numerico15 REAL, Numerico16 REAL, Numerico17 REAL, Numerico18 REAL, Numerico19 REAL, Numerico20 REAL, Numerico21 REAL, Numerico22 REAL, Fecha1 DATETIME, Fecha2 DATETIME, Fecha3 DATETIME, Fecha4 DATETIME, Fecha5 DATETIME, Entero1 INTEGER, Entero2 INTEGER, Entero3 INTEGER, Doble1 REAL, Doble2 REAL, Memo1 TEXT, Memo2 TEXT, Memo3 TEXT, Memo4 TEXT, Memo5 TEXT, List1 TEXT, List2 TEXT);
CREATE TABLE IF NOT EXISTS subinformes (Texto1 TEXT, Numerico1 REAL);
CREATE TABLE IF NOT EXISTS gastos (fecha DATETIME, empleado INTEGER, motivo TEXT, importe REAL, tienda TEXT);
CREATE TABLE IF NOT EXISTS relaciones_fijas (indice TEXT, datoa TEXT, datob TEXT);
-- The agenda, the vouchers and their uses, the repairs sent to workshops, the products' extra barcodes and the
-- voucher consumptions, as the appointment, voucher, repairs, stock and hourly listings read them.
CREATE TABLE IF NOT EXISTS agenda (num_cita INTEGER, fecha DATETIME, hora_inicio DATETIME, empleado INTEGER, cliente INTEGER, servicio INTEGER, motivo TEXT, anulado INTEGER, modificado INTEGER, eliminados TEXT, tienda TEXT);
CREATE TABLE IF NOT EXISTS cabecera_bonos (numbono INTEGER, fecha_alta DATETIME, fecha_desde DATETIME, fecha_hasta DATETIME, cliente INTEGER, servicio INTEGER, familia INTEGER, num_sesiones INTEGER, estado INTEGER, num_factura INTEGER, tienda TEXT);
CREATE TABLE IF NOT EXISTS detalle_bono (num_bono INTEGER, fecha_consumo DATETIME, empleado INTEGER, tienda TEXT);
CREATE TABLE IF NOT EXISTS familias (codigo INTEGER, nombre TEXT, seccion INTEGER);
CREATE TABLE IF NOT EXISTS talleres (codigo INTEGER, nombre TEXT);
CREATE TABLE IF NOT EXISTS arreglos (codigo INTEGER, nombre TEXT);
CREATE TABLE IF NOT EXISTS arreglos_productos (num_arreglo INTEGER, cod_arreglo INTEGER, cod_taller INTEGER, telefono_recogida TEXT, nom_cliente_recogida TEXT);
CREATE TABLE IF NOT EXISTS productos_codigosExtra (codigo INTEGER, codigo_extra TEXT, fecha DATETIME);
CREATE TABLE IF NOT EXISTS cabecera_consumo_bono (numero INTEGER, fechaventa DATETIME, hora DATETIME, total REAL, tienda TEXT);
