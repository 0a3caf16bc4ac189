-- 030_ListadosCajaVentas: the machine's disk and processor, which the cash listings read from Datos.accdb next to the program.
CREATE TABLE IF NOT EXISTS DiscoProcesador (Disco TEXT, Procesador TEXT);
