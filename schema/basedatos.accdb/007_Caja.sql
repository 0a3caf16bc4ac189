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
-- Closing a sale (frmCobrar_Estetica.FinalizarVenta on Venta): the closed sales and their invoice, the ticket being
-- closed, its lines and those of a receipt, the temporary header and lines a closed sale leaves, the receipts a debt
-- is read from (FACTURAS, in 007_Caja.Cobro.sql, for invoices), the current ticket of a pack, customers' orders.
CREATE TABLE IF NOT EXISTS factura_cerrada (numFactura INTEGER, EsBoleta BOOLEAN, numFacturaCerrada INTEGER, fechaCobro DATETIME, formaPago INTEGER);
CREATE TABLE IF NOT EXISTS t_Tickets (Numero INTEGER, Trabajador TEXT, Total CURRENCY, Terminal INTEGER, Aplazado TEXT, MovimientoCaja TEXT, CodigoAplazado INTEGER, FechaAplazado TEXT, Documento TEXT, Proveedor TEXT, DNombreCliente TEXT, DCentroGestor TEXT, Seccion TEXT);
CREATE TABLE IF NOT EXISTS DetallesVenta (DetFacturado INTEGER, DetCantidad REAL, DetProducto TEXT, DetPVP CURRENCY, DetTipoIva REAL, DetImporte CURRENCY);
CREATE TABLE IF NOT EXISTS DetallesBoleta (DetFacturado INTEGER, DetCantidad REAL, DetProducto TEXT, DetPVP CURRENCY, DetTipoIva REAL, DetImporte CURRENCY);
CREATE TABLE IF NOT EXISTS temp_facturacabecera (numFactura INTEGER, nombre TEXT, apellidos TEXT, telefono TEXT, email TEXT, fecha TEXT, formaPago INTEGER, fechacobrotrabajo TEXT, observaciones TEXT, idioma TEXT, NombreRazon TEXT, Dni_cif TEXT, Domicilio TEXT, Poblacion TEXT, codigoPostal TEXT, provincia TEXT, pais TEXT, fechaCobro TEXT, numSerieLibrador INTEGER, codEmpleado INTEGER, FechaHoraInserHist TEXT, fechaModFact TEXT, EsFacturaRectificativa INTEGER, fechapago TEXT);
CREATE TABLE IF NOT EXISTS Facturas_Clientes_Temp (Fecha TEXT, Almacen TEXT, Fact_Num INTEGER, RefProd INTEGER, Codigo TEXT, Descrip TEXT, Precio CURRENCY, Unidades REAL, Total CURRENCY, Cod_Empleado INTEGER, Dto REAL, iva REAL, PVP_Final CURRENCY, strDatosClienteEncargo TEXT, recargo_equiv REAL, cantTotalComsumida REAL, beneficioProducto CURRENCY, Tipo_Item TEXT, PrecioCompra CURRENCY, Linea INTEGER, Id_GrupoCaja INTEGER, esHamster BOOLEAN);
CREATE TABLE IF NOT EXISTS Boletas (numventa INTEGER, codcliente INTEGER, codempleado INTEGER, fechaventa TEXT);
CREATE TABLE IF NOT EXISTS TicketActualCabecera (Id INTEGER, idItemVenta INTEGER, codPack INTEGER, diaConsumoPack INTEGER, En_Prestamo INTEGER);
CREATE TABLE IF NOT EXISTS TicketActualDetalles (Id INTEGER, idItemVenta INTEGER, codPack INTEGER, En_Prestamo INTEGER);
CREATE TABLE IF NOT EXISTS Encargos (Id INTEGER, Fact_Num INTEGER, Linea INTEGER, Almacen TEXT, Estado TEXT, NoExpirar INTEGER, DondeRecogen TEXT);
-- A refund (frmAbonoVenta): the closed sale and its lines, their last modification, the refunds' header.
CREATE TABLE IF NOT EXISTS venta (numserie TEXT, num_factura INTEGER, NumUltimaModificacion INTEGER);
CREATE TABLE IF NOT EXISTS detalle_venta (numserie TEXT, num_factura INTEGER, numultimamodificacion INTEGER, cod_menu INTEGER, tipo_venta TEXT, num_paciente TEXT, impuesto REAL, tipoImpuesto REAL, Coste CURRENCY, MargenComercial REAL, cantidad REAL, pvp CURRENCY, cod_autoriz_tar TEXT, num_tarjeta TEXT, no_cliente INTEGER, no_empleado INTEGER, no_caja INTEGER, cod_fabrica TEXT, tienda TEXT, cod_producto INTEGER, precio_anterior CURRENCY, referenciaValeRegalo TEXT, pvp_total_linea CURRENCY, precio_recomendado CURRENCY, nombre TEXT, codfamilia INTEGER, presupuesto_primera_modificacion BOOLEAN, indice INTEGER, NumFacturaPack_Consumo INTEGER, TotalCosteLinea CURRENCY, CodEmpleado INTEGER);
CREATE TABLE IF NOT EXISTS detalle_modificaciones_fac (GUID TEXT, NumFactura INTEGER, Fecha_modificacion TEXT, Codigo INTEGER, Referencia TEXT, Nombre TEXT, Tipo_item TEXT, Cantidad REAL, Cantidad_modificada REAL, Importe CURRENCY, Importe_modificado CURRENCY, Precio CURRENCY, Precio_modificado CURRENCY, Devuelto INTEGER, Recibido INTEGER, Paciente INTEGER, Alergias TEXT, Bono_estuche TEXT, Kilometraje TEXT, aprovechamiento TEXT, estado TEXT, CodEmp INTEGER, Linea INTEGER, NomEmp TEXT, NumAbono INTEGER, vendedor TEXT, impreso_factura BOOLEAN);
CREATE TABLE IF NOT EXISTS cabecera_abonos (numfactura INTEGER, IMPORTE CURRENCY, BASE CURRENCY, CUOTA CURRENCY);
