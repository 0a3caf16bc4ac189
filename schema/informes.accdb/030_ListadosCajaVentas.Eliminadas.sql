-- 030_ListadosCajaVentas: the report table of the deleted sales listing (its header goes to informes).
CREATE TABLE IF NOT EXISTS VentasEliminada (Numero_Factura INTEGER, Cod_Art INTEGER, Des_Art TEXT, Cliente TEXT, Tipo_Pago TEXT, Fecha DATETIME, Base_imponible REAL, iva REAL, Total REAL, Hora TEXT);
