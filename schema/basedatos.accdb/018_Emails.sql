-- 018_Emails: the sender's mail account (frmEnvio, frmConfigEmail) and the filters the customer lists append.
CREATE TABLE IF NOT EXISTS Tbl_datos_usuario (Id_Usuario INTEGER, Email_Usuario TEXT, Contraseña_Usuario TEXT);
CREATE TABLE IF NOT EXISTS PROPIETARIOS (CODPOSTAL TEXT);
CREATE TABLE IF NOT EXISTS CONSUMOS (CONSUMO REAL);
