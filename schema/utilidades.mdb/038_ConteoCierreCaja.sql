-- 038_ConteoCierreCaja: the stand-alone start reads the disk and processor of the invoicing machine.
CREATE TABLE IF NOT EXISTS disco (discodatos TEXT, procesador TEXT, facturacion BOOLEAN);
