-- 017_CopiaSeguridad: the program id of this machine (identificador = disk & processor) and the file name read on Load,
-- and the last invoice / credit-note numbers checked before a restore.
CREATE TABLE IF NOT EXISTS CopiaSeguridad (identificador TEXT, idPrograma INTEGER, nomarchivo TEXT);
CREATE TABLE IF NOT EXISTS BASE_CONTROL_FACTURA (ID_TPV_CONTROL_FACTURA INTEGER);
CREATE TABLE IF NOT EXISTS BASE_CONTROL_FACT_RECTI (ID_TPV_CONTROL_FACT_RECTI INTEGER);
