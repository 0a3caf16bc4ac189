-- 007_Caja: the tables the sale class (Venta) names in its own SQL: the sale and its shared-commission lines,
-- the temporary ticket, the till header, the movements and customer alarms a modified sale copies, active sales.
CREATE TABLE IF NOT EXISTS tblVentas (nVenta TEXT, FechaVenta DATETIME, cCliente INTEGER, empleado TEXT, HoraVenta DATETIME, cempleadoLogeado TEXT, DesgloseCajetin TEXT, SaldoPrevistoEnCaja TEXT, CajetinMonedas TEXT);
CREATE TABLE IF NOT EXISTS tblVentasCompartidas (codFactura TEXT, cempleado TEXT, codItem TEXT, cantidad REAL, pctcomision REAL, tipoItem TEXT, importe REAL, comprobar TEXT);
CREATE TABLE IF NOT EXISTS tblEmpleados (codigo INTEGER, pctemp REAL);
CREATE TABLE IF NOT EXISTS Detalle_Factura_Temp (Num_Venta INTEGER, Codigo INTEGER, Tipo_Item TEXT, Cod_Empleado INTEGER, Orden_Detalle_Factura INTEGER);
CREATE TABLE IF NOT EXISTS Ventas_Compartidas_temp (Num_Venta INTEGER, Codigo INTEGER, Linea INTEGER, Tipo_Item TEXT, Cod_forma_pago INTEGER);
CREATE TABLE IF NOT EXISTS Cabecera_Factura_Temp (Num_Venta INTEGER, Cod_Empleado INTEGER, Cod_Cliente INTEGER, Fecha_Inicio DATETIME, TCV REAL, Total_Cabecera REAL);
CREATE TABLE IF NOT EXISTS Caja_Cabecera (Num_Venta INTEGER, Num_Factura INTEGER, Num_Boleta INTEGER, Num_Factura_Ya_Pagada_Con_boleta INTEGER, Fecha_Apertura DATETIME, Cod_Forma_Pago INTEGER, Esta_cerrada BOOLEAN);
CREATE TABLE IF NOT EXISTS cajaVentasEnc (Num_Venta INTEGER, Estatus TEXT, Id_Caja INTEGER, ID_Cliente INTEGER);
CREATE TABLE IF NOT EXISTS movimiento (Codigo INTEGER, NumeroBoleta INTEGER, NumeroFactura INTEGER, FechaEfectiva DATETIME, FechaInicioIngresoNuevo DATETIME, FechaFinIngresoNuevo DATETIME);
CREATE TABLE IF NOT EXISTS movimiento_temp (Codigo INTEGER, NumeroBoleta INTEGER, NumeroFactura INTEGER, FechaEfectiva DATETIME, FechaInicioIngresoNuevo DATETIME, FechaFinIngresoNuevo DATETIME);
CREATE TABLE IF NOT EXISTS FechaAlarmaClienteSuyo ([Movimiento#Codigo] INTEGER, FechaReinicio DATETIME, FechaCaducidad DATETIME);
CREATE TABLE IF NOT EXISTS FechaAlarmaClienteSuyo_Temp ([Movimiento#Codigo] INTEGER, FechaReinicio DATETIME, FechaCaducidad DATETIME);
-- The weekly-draw setting that New Venta reads; the sale's counters (next invoice, sale, bonus-consumption,
-- gift-card and deposit numbers, by name in ValorParBD), one row of voucher, refund and account-payment counters;
-- the working day's hours, customers' debts and their payments, gift cards and deposit money.
CREATE TABLE IF NOT EXISTS SorteoSemanal (TipoSorteo TEXT, Url TEXT);
CREATE TABLE IF NOT EXISTS ParametrosBD (ValorParBD TEXT, DescrParBD TEXT, Valor INTEGER);
INSERT INTO ParametrosBD VALUES ('NumUltimaFactura', 'Número de la próxima factura', 1);
INSERT INTO ParametrosBD VALUES ('NumVenta', 'Número de la próxima venta', 1);
INSERT INTO ParametrosBD VALUES ('NumeroConsumoBono', 'Número del próximo consumo de bono', 1);
INSERT INTO ParametrosBD VALUES ('NumeroTarjetaRegalo', 'Número de la próxima tarjeta regalo', 1);
INSERT INTO ParametrosBD VALUES ('NumeroDineroDeposito', 'Número del próximo dinero en depósito', 1);
CREATE TABLE IF NOT EXISTS Contadores (cont_bonos INTEGER, cont_pagoscuenta INTEGER, cont_abonos INTEGER);
INSERT INTO Contadores VALUES (1, 1, 1);
CREATE TABLE IF NOT EXISTS JornadaCaja (identificador TEXT, horainiciojornada DATETIME, horafinjornada DATETIME);
CREATE TABLE IF NOT EXISTS DeudasClientes (numpagocuenta INTEGER, numventa INTEGER, codcliente INTEGER, deuda CURRENCY, codempleado INTEGER, fechaventa TEXT, nombrecliente TEXT, esboleta TEXT, anulado INTEGER DEFAULT 0);
CREATE TABLE IF NOT EXISTS AbonosClientes (codcliente INTEGER, cantidad CURRENCY, anulado INTEGER DEFAULT 0);
CREATE TABLE IF NOT EXISTS TarjetasRegalo (numtarjetaregalo INTEGER, importetarjetaregalo CURRENCY, saldo CURRENCY, fechatarjetaregalo TEXT, fechacaducidad TEXT, formapago INTEGER, codcliente INTEGER, codempleado INTEGER, facturaaplicada INTEGER);
CREATE TABLE IF NOT EXISTS DineroCuentaDeposito (numdinerocuentadeposito INTEGER, importedinerocuentadeposito CURRENCY, saldo CURRENCY, fechadinerocd TEXT, fechacaducidaddinerocd TEXT, formapago INTEGER, codcliente INTEGER, codempleado INTEGER);
