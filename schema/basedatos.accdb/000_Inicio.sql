-- The start reads the disk and processor codes from the first row of Parametro.
CREATE TABLE IF NOT EXISTS Parametro (disco TEXT, procesador TEXT);
