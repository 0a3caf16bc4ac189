-- 048_Utilidades: the tables its SQL names (licence data, palette, routes, restrictions, translation).
CREATE TABLE IF NOT EXISTS sistema (clave TEXT, proc TEXT, f_instalacion TEXT, F_InicioMensual TEXT, F_Fin_Mensual TEXT, F_Fin_Prorroga TEXT, L TEXT, RTIPOL TEXT, Parametro1 TEXT, parametro2 TEXT, califica INTEGER);
CREATE TABLE IF NOT EXISTS TICKETS_HOTEL (FECHA DATETIME);
CREATE TABLE IF NOT EXISTS MAQ (MAQ_NUM TEXT, MAQ_DEP_NUM TEXT);
CREATE TABLE IF NOT EXISTS local_llaves_clave_local (clave TEXT);
CREATE TABLE IF NOT EXISTS LOG_ERRORES (ERROR TEXT, FECHA TEXT);
CREATE TABLE IF NOT EXISTS TRADUCIDO (Constante TEXT, Idioma TEXT, Castellano TEXT);
CREATE TABLE IF NOT EXISTS Paleta (Id INTEGER, padre_rgb TEXT, Hijo_RGB TEXT, Nieto_RGB TEXT, bisnieto_RGB TEXT, Textbox_rgb TEXT, font_rgb TEXT, fm_rgb TEXT, zoom1_rgb TEXT, zoom2_rgb TEXT, zoom3_rgb TEXT, zoom4_rgb TEXT, col_barras_rgb TEXT, foco_rgb TEXT, resalto_rgb TEXT, marco_boton_rgb TEXT, letra_boton_rgb TEXT, fondo_grid_rgb TEXT, cabecera_grid_rgb TEXT, color_letra_boton_panel_rgb TEXT, color_foco_grid_rgb TEXT, campo3_rgb TEXT, campo4_rgb TEXT);
CREATE TABLE IF NOT EXISTS ConteoColFormulario (nombre_formulario TEXT, ConteoCol INTEGER);
CREATE TABLE IF NOT EXISTS Rutas (ruta TEXT);
CREATE TABLE IF NOT EXISTS Restricciones (identificador TEXT, usuario TEXT, formulario TEXT, activo TEXT, nombre_formulario TEXT);
CREATE TABLE IF NOT EXISTS Accesos (campos TEXT, usuario TEXT, formulario TEXT, activo TEXT, nombre_formulario TEXT);
CREATE TABLE IF NOT EXISTS parconfgeneral (IdiomaPorDefecto TEXT);
-- The incidents ConexionBD.GenerarIncidencia writes on an update that asks for one; the sales incidents that 031's
-- modified invoices listing reads (Ventas.CrearListadoModificaciones) are its other column set.
CREATE TABLE IF NOT EXISTS Incidencias (Fecha DATETIME, Hora DATETIME, Codigo TEXT, Tabla TEXT, Condicion TEXT, ValoresAnteriores TEXT, ValoresNuevos TEXT, LiteralNuevo TEXT, CodEmpleado INTEGER, cod_incidencia INTEGER, TextoLibreIncidencia TEXT, codtabla INTEGER, dato1_anterior REAL, dato1_nuevo REAL);
