-- 030_ListadosCajaVentas: what the accounting summary totalled by invoice series (Resumen contable RD) reads: the
-- period's sales counts, invoice series ranges, closed tickets and negative tickets, each row under the period it
-- sums (TIENDA from, TIENDA2 to). What the Dominican Republic sales summary reads: the delivery notes' and invoices'
-- headers and the sales by family and subfamily.
CREATE TABLE IF NOT EXISTS Ventas_Tickets (num_ventas INTEGER, TIENDA TEXT, TIENDA2 TEXT, IdTienda INTEGER);
CREATE TABLE IF NOT EXISTS Ventas_TicketsNegativos (num_ventas INTEGER, TIENDA TEXT, TIENDA2 TEXT, IdTienda INTEGER, Fecha DATETIME, Serie TEXT, Numero INTEGER, Estado TEXT, IdCliente INTEGER, IdFormaPago INTEGER, Subtotal REAL, ImporteBase REAL, ImporteTotal REAL);
CREATE TABLE IF NOT EXISTS Ventas_VariasTiendas (num_ventas INTEGER, TIENDA TEXT, TIENDA2 TEXT, IdTienda INTEGER);
CREATE TABLE IF NOT EXISTS Ventas_Facturas_Serie_RangoFechas (TIENDA TEXT, TIENDA2 TEXT, Fecha DATETIME, Serie TEXT, FacturaInicial TEXT, FacturaFinal TEXT, IdCliente INTEGER, IdFormaPago INTEGER, Subtotal REAL, ImporteBase REAL, ImporteTotal REAL);
CREATE TABLE IF NOT EXISTS Ventas_TicketsCerrados (TIENDA TEXT, TIENDA2 TEXT, Fecha DATETIME, Serie TEXT, IdCliente INTEGER, IdFormaPago INTEGER, Subtotal REAL, ImporteBase REAL, ImporteTotal REAL, Facturado BOOLEAN);
CREATE TABLE IF NOT EXISTS Cabecera_Albaranes_Venta_Cliente (fecha DATETIME, tipo_factura INTEGER, totaltotal REAL);
CREATE TABLE IF NOT EXISTS Cabecera_Facturas_Ventas_Cliente (fecha DATETIME, tipo_factura INTEGER, Albaran INTEGER, Factura INTEGER, totaltotal REAL, Total_Base REAL);
CREATE TABLE IF NOT EXISTS Informe_Resumen_TemporadaTienda (fecha DATETIME, codigocorto INTEGER, FamiliaPadre INTEGER, FamiliaHijo INTEGER, nombre TEXT, nombre1 TEXT, CantidadVendida REAL, TotalVend REAL, totaldevolcli REAL, DepreciacionImp REAL, PromoGrupoDes REAL, PromoArticulosDes REAL, totalcostovend REAL);
