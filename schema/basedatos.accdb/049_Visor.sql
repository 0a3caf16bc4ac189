-- 049_Visor: the display's port and greeting per disk and processor, and the project name it centres by default.
CREATE TABLE IF NOT EXISTS T_PANEL_HMI (Disco TEXT, Procesador TEXT, Con1_1 TEXT, Con1_2 TEXT);
CREATE TABLE IF NOT EXISTS T_VAR_GLOBALES (nombre_proyecto TEXT);
