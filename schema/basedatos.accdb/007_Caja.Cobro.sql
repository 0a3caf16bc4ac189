-- 007 Caja, charge screen: the payment methods it shows, the mail offer of the till's customer, discount vouchers and
-- the invoices they were spent on, the closing notes of vouchers and gift cards, and the customers' e-mail addresses.
-- Cajas and FACTURAS carry the columns 042's and 037's scripts give them too, since this script runs first.
CREATE TABLE IF NOT EXISTS Tb_Forma_Pago (Codigo INTEGER, Forma_Descripcion TEXT, Forma_Orden1 TEXT, Forma_Orden2 TEXT, Forma_Orden3 INTEGER, Forma_Orden4 INTEGER, ColorFondo TEXT);
CREATE TABLE IF NOT EXISTS ServidorCorreo (Cliente TEXT, Oferta INTEGER);
CREATE TABLE IF NOT EXISTS Cajas (Identificador TEXT, CodEmpleadoAbierto INTEGER, Cliente TEXT, Id_Caja INTEGER, Caja TEXT, TextoLabel TEXT, TextoBoton TEXT, imagen TEXT, cColorFondoBoton TEXT, cColorMargenBoton TEXT, Color TEXT);
CREATE TABLE IF NOT EXISTS Vales (numvale INTEGER, importe REAL, caducidad DATETIME, conPago INTEGER, noCobrar INTEGER, Devolucion INTEGER);
CREATE TABLE IF NOT EXISTS FACTURAS (NUMFACTURA TEXT, TIPO TEXT, ffactura TEXT, horaFactura TEXT, empTicket TEXT, numventa INTEGER, codcliente INTEGER, codempleado INTEGER, fechaventa TEXT);
CREATE TABLE IF NOT EXISTS obs_finales_vales (OB_OBSERVACIONES_FINALES TEXT, ob_cod_vale TEXT);
-- The e-mail search (frmBuscarEmail) finds customers by e-mail, name or phone with their category, and reads the sender.
CREATE TABLE IF NOT EXISTS cliente (cod_cliente INTEGER, correo TEXT, nombre_cliente TEXT, telefono_movil TEXT, telefono_adicional TEXT, cod_categoria_cliente INTEGER);
CREATE TABLE IF NOT EXISTS categoria_cliente (cod_categoria INTEGER, descripcion_cat TEXT);
CREATE TABLE IF NOT EXISTS jefe_extras (numserie TEXT, mail_remitente TEXT);
