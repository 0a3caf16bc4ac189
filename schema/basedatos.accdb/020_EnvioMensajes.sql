CREATE TABLE IF NOT EXISTS Servicio (Servicio TEXT);
CREATE TABLE IF NOT EXISTS Plantillas (numero INTEGER, nombre TEXT, texto TEXT);
