-- 015_Configuracion: the quick-invoicing database names its screen reads when it is built with no arguments.
CREATE TABLE IF NOT EXISTS BBDD (BD_Facturarapido_e TEXT, BD_Facturarapido_e_Importaciones TEXT);
