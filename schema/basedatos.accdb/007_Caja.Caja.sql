-- 007_Caja, la ventana de la caja: la clave del director que pide su diálogo de entrada (frmPedirClave) y la lista de
-- la que ese diálogo saca los botones de los empleados (AppGlobals.LoadPanelItems).
CREATE TABLE IF NOT EXISTS empresas (clave TEXT, ivaincluido BOOLEAN);
CREATE TABLE IF NOT EXISTS lista_productos_reposicion (id INTEGER, producto TEXT, precio TEXT, codigo TEXT, stock TEXT, unidad TEXT, categoria TEXT, color TEXT, comentario TEXT);
