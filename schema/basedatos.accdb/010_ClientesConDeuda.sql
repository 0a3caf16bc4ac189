CREATE TABLE IF NOT EXISTS variables (LimiteVozDeudas REAL, vozDeudaActiva BOOLEAN);
CREATE TABLE IF NOT EXISTS Pagos (idPago INTEGER, PCONSUMO REAL);
CREATE TABLE IF NOT EXISTS PagoMixto (idPago INTEGER, PCONSUMO REAL);
CREATE TABLE IF NOT EXISTS Reembolsos_de_Clientes (célula INTEGER, importe_tarjeta_regalo REAL, día_caducidad_tarjeta_regalo DATETIME, estado_reembolso TEXT, tipo_reembolso TEXT, tarjeta_regalo_canjeada INTEGER);
CREATE TABLE IF NOT EXISTS Acumulados (referencia INTEGER, ir_a_factura INTEGER, fecha_en_caja DATETIME, trabajo TEXT);
-- The terminals that frmFechas offers to choose from when there are more than four.
CREATE TABLE IF NOT EXISTS Opciones_Terminal (identificador TEXT, terminal TEXT);
-- The shop's decimals and default payment method that the charge dialog (frmCobro) reads first.
CREATE TABLE IF NOT EXISTS CCOMERCIO (DEC_IMP_ART INTEGER, id_fpago_defecto INTEGER);
