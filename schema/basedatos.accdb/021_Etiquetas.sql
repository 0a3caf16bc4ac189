-- 021_Etiquetas: the label catalogue with each label's design (fields on and bold = 1, printer, margins, sizes), and
-- the label parameters the designer reads.
CREATE TABLE IF NOT EXISTS Etiquetas (Codigo INTEGER, Nombre TEXT, Fecha DATETIME, TipoEtiqueta TEXT, NombreCampo INTEGER, Negrita INTEGER, Talla INTEGER, NegritaTalla INTEGER, Color INTEGER, NegritaColor INTEGER, Pvp INTEGER, NegritaPvp INTEGER, CodigoBarras INTEGER, NegritaCodigo INTEGER, ImpresoraElegida TEXT, top REAL, margin_bottom REAL, margin_left REAL, margin_right REAL, separacion REAL, numcharcol INTEGER, etiqxfila INTEGER, etiqxcol INTEGER, textHeight REAL, textWidth REAL, paperheight REAL, paperwidth REAL);
-- The terminal's own label table (Etiquetas + disk + processor), for the machine row of Parametro ('0', '0').
CREATE TABLE IF NOT EXISTS Etiquetas00 (Codigo INTEGER, Nombre TEXT);
CREATE TABLE IF NOT EXISTS Param_Etq (MostrarFormasPago INTEGER, LetrasFP INTEGER);
-- The designs' table whose highest code the designer reads before it saves a design.
CREATE TABLE IF NOT EXISTS ETIQUETAS_DISEÑO (Cod_Etiq_Diseño INTEGER);
