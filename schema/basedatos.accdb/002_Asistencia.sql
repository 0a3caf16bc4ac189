-- 002_Asistencia: the company name frmTestimonio shows and mails, and the language its standalone start reads.
CREATE TABLE IF NOT EXISTS Config (Parametro TEXT, Valor TEXT, Nombre TEXT);
