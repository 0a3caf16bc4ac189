-- 030_ListadosCajaVentas: the report tables of the delivery notes listing (its lines' table it creates itself; their
-- sale lines, the summary, the captions for other languages) and of the
-- discount vouchers listing (its lines, the one row of its title and count, the vouchers' product counts).
CREATE TABLE IF NOT EXISTS T_InfAlbaran_Linea (Ticket INTEGER, Descripcion TEXT, CodTienda TEXT, Cliente TEXT);
CREATE TABLE IF NOT EXISTS RESUMEN (Concepto TEXT, Valor TEXT, Texto TEXT);
CREATE TABLE IF NOT EXISTS t_migracion (tienda TEXT);
CREATE TABLE IF NOT EXISTS borrar (Texto TEXT);
CREATE TABLE IF NOT EXISTS ARRINFORMES_INFORMES (COMENTARIO1 TEXT, COMENTARIO2 TEXT, COMENTARIO3 TEXT, DOMICILIO1 TEXT, DOMICILIO2 TEXT, TELEFONO1 TEXT, TELEFONO2 TEXT, PROVINCIA1 TEXT, PROVINCIA2 TEXT, PAIS1 TEXT, PAIS2 TEXT, EMAIL1 TEXT, EMAIL2 TEXT, CIF1 TEXT, CIF2 TEXT, MENSAJE1 TEXT, MENSAJE2 TEXT, MENSAJE3 TEXT, MENSAJE4 TEXT);
CREATE TABLE IF NOT EXISTS DDM_EMISION_VALES_DESCUENTO (Numero_Vale TEXT, cliente TEXT, tipo_cliente TEXT, importe REAL, telefonos TEXT, cod_Tienda TEXT, cod_caja TEXT, color_letra TEXT, color_fondo TEXT);
CREATE TABLE IF NOT EXISTS PARAMETROS_INFORMES (Descripcion_Cliente TEXT, LIT_VALOR_ALBARAN TEXT, numero_productos INTEGER);
INSERT INTO PARAMETROS_INFORMES (numero_productos) VALUES (0);
CREATE TABLE IF NOT EXISTS PBL_DESCUENTO_VALE_COMPRA (numero_productos INTEGER);
CREATE TABLE IF NOT EXISTS PBL_DESCUENTO_VALE_REGALO (numero_productos INTEGER);
