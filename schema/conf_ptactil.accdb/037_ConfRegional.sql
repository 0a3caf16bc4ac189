-- 037_ConfRegional: the disk and processor codes that frm_Principal's parameterless constructor reads.
CREATE TABLE IF NOT EXISTS Activacion (Unidad TEXT, PC TEXT);
