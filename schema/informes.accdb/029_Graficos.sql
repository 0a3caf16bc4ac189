-- 029_Graficos: the report tables its charts fill in the reports database (agenda, best customers, cash by months,
-- sales by type and by employee) and the records of what was printed.
CREATE TABLE IF NOT EXISTS HistoricoAgenda (idAgenda TEXT, Enero TEXT, FechaInicio TEXT);
CREATE TABLE IF NOT EXISTS FechasAgenda (Desde TEXT, Hasta TEXT);
CREATE TABLE IF NOT EXISTS TitulosAgenda (Titulo TEXT, Listado TEXT);
CREATE TABLE IF NOT EXISTS ListadoDia (Importe REAL, Cliente TEXT, Anio TEXT);
CREATE TABLE IF NOT EXISTS DatosListadoDia (Tienda TEXT, Desde TEXT, Hasta TEXT, DesdeComparado TEXT, HastaComparado TEXT, Titulo TEXT);
CREATE TABLE IF NOT EXISTS VentasLinea (SfCajaId INTEGER, Importe TEXT, Mes TEXT, Anio TEXT);
CREATE TABLE IF NOT EXISTS EstadoVentas (Tienda TEXT, Desde TEXT, Hasta TEXT, DesdeComparado TEXT, HastaComparado TEXT, Titulo TEXT);
CREATE TABLE IF NOT EXISTS TotalesXTipoMes (Valor TEXT, Serie TEXT, Anio TEXT, Etiqueta TEXT);
CREATE TABLE IF NOT EXISTS LogOperaciones (Codigo TEXT, Firma TEXT, Observaciones TEXT, Fecha TEXT, Usuario TEXT, Desde TEXT, Descripcion TEXT);
CREATE TABLE IF NOT EXISTS MovimientosGraficos (Titulo TEXT);
CREATE TABLE IF NOT EXISTS TablaGraficoEmpleado (Fecha TEXT, Leyenda TEXT, Importe TEXT, Cabecera TEXT, Desde TEXT, Hasta TEXT, Titulo TEXT);
