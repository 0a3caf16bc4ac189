-- 008_CambioIdiomas: the saved translation (Parametros IDIOMA_TRADUCCION), the languages (Traducciones)
-- and the language of each user (Usuarios, UsuariosOriginales).
CREATE TABLE IF NOT EXISTS Parametros (Codigo TEXT, Valor TEXT);
CREATE TABLE IF NOT EXISTS Traducciones (Codigo TEXT, Valor TEXT);
CREATE TABLE IF NOT EXISTS Usuarios (Idioma TEXT, codigo_usuario TEXT);
CREATE TABLE IF NOT EXISTS UsuariosOriginales (Idioma TEXT);
