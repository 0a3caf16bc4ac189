-- 033_ListadosCajaVentasTpv: the machine's name and processor, which the sales loaders read from Datos.mdb next to the program.
CREATE TABLE IF NOT EXISTS Datos_equipo (Nombre_equipo TEXT, procesador TEXT);
