CREATE TABLE IF NOT EXISTS variables (LimiteVozDeudas REAL, vozDeudaActiva BOOLEAN);
CREATE TABLE IF NOT EXISTS Pagos (idPago INTEGER, PCONSUMO REAL);
CREATE TABLE IF NOT EXISTS PagoMixto (idPago INTEGER, PCONSUMO REAL);
CREATE TABLE IF NOT EXISTS Reembolsos_de_Clientes (célula INTEGER, importe_tarjeta_regalo REAL, día_caducidad_tarjeta_regalo DATETIME, estado_reembolso TEXT, tipo_reembolso TEXT, tarjeta_regalo_canjeada INTEGER);
CREATE TABLE IF NOT EXISTS Acumulados (referencia INTEGER, ir_a_factura INTEGER, fecha_en_caja DATETIME, trabajo TEXT);
-- The terminals that frmFechas offers to choose from when there are more than four.
CREATE TABLE IF NOT EXISTS Opciones_Terminal (identificador TEXT, terminal TEXT);
-- The debts and returns (Pagada once paid) and the customers they belong to, as the debtors screen reads them.
CREATE TABLE IF NOT EXISTS Deudas_Devoluciones (num_renglon INTEGER, tipo TEXT, numero TEXT, numero_factura TEXT, digito_verificador TEXT, Total REAL, Pagada BOOLEAN, motivo INTEGER, numero_recibo TEXT, Sucursal INTEGER, fecha DATETIME, sis_usuario TEXT, Fecha_Vencimiento DATETIME, suc_num_sujeto INTEGER, num_sujeto TEXT);
CREATE TABLE IF NOT EXISTS Sujetos (Suc_num_sujeto INTEGER, Origen TEXT, numero TEXT, razon_social TEXT, telefono TEXT, celular TEXT, email TEXT, site_id INTEGER);
-- The shop's decimals and default payment method that the charge dialog (frmCobro) reads first.
CREATE TABLE IF NOT EXISTS CCOMERCIO (DEC_IMP_ART INTEGER, id_fpago_defecto INTEGER);
