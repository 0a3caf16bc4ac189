-- 018_Emails: the machine (disk and processor) its stand-alone start reads from the reports database.
CREATE TABLE IF NOT EXISTS Parametro (disco TEXT, procesador TEXT);
