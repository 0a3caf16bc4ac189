-- The start reads the disk and processor codes from the first row of Parametro.
CREATE TABLE IF NOT EXISTS Parametro (disco TEXT, procesador TEXT);
-- The machine row that an installation writes (disk and processor numbers), in its plainest form.
INSERT INTO Parametro (disco, procesador) VALUES ('0', '0');
