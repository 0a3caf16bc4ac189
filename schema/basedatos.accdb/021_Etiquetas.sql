CREATE TABLE IF NOT EXISTS Etiquetas (Codigo INTEGER, Nombre TEXT, Fecha DATETIME, TipoEtiqueta TEXT);
