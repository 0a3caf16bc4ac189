-- 007_Caja, la ventana de la caja: la clave del director que pide su diálogo de entrada (frmPedirClave).
CREATE TABLE IF NOT EXISTS empresas (clave TEXT);
