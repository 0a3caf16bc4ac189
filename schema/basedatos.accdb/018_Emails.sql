-- 018_Emails: the sender's mail account (frmEnvio, frmConfigEmail) and the customers the lists read (consumption and
-- visits come from their sales, cabecera_factura).
CREATE TABLE IF NOT EXISTS Tbl_datos_usuario (Id_Usuario INTEGER, Email_Usuario TEXT, Contraseña_Usuario TEXT);
CREATE TABLE IF NOT EXISTS PROPIETARIOS (codigocliente INTEGER, Nombre TEXT, Apellidos TEXT, Email TEXT, CODPOSTAL TEXT, FechaNacimiento DATETIME, F_BAJA DATETIME);
