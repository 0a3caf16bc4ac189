-- 030_ListadosCajaVentas: the machine's disk and processor, which the sales listings read from cdp_items.mdb next to the program.
CREATE TABLE IF NOT EXISTS cdp_items (inic TEXT, result TEXT);
