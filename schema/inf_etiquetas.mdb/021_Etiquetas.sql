CREATE TABLE IF NOT EXISTS PRO135 (Unidad_extras TEXT, Carpeta_procesamiento TEXT);
