-- 030_ListadosCajaVentas: what the deleted sales listing reads, the invoice history (read by position: number, line,
-- article code and description, customer, payment method, date, amount, tax, time; deleted ones by Tipo_Venta).
CREATE TABLE IF NOT EXISTS Hist_Cab_Fac (Numero_Factura INTEGER, Linea INTEGER, Cod_Art INTEGER, Des_Art TEXT, Cod_Cliente INTEGER, Cod_Forma_Pago INTEGER, Fecha_Factura DATETIME, Importe REAL, Iva REAL, Hora DATETIME, Tipo_Venta TEXT);
