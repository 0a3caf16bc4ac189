-- 042_Productos: the product list and its barcodes, and what the products screen reads on load
-- (program kind, decimals and taxes, the employee who opened this till).
CREATE TABLE IF NOT EXISTS Productos (Codigo INTEGER, IdProducto INTEGER, Descripcion TEXT, IVA REAL, Precio REAL, cste REAL, Seccion INTEGER, Proveedor INTEGER, CodigoX TEXT, CodProductoTextil INTEGER, Stock REAL, StockMinimo REAL, FechaAlta DATETIME, nombre TEXT, CodigoBarras TEXT, codigocliente TEXT, coste REAL, marca INTEGER, autor INTEGER, isbn TEXT, eslibro BOOLEAN, tienda TEXT);
-- The code lists a product's barcodes from CBarras but checks, adds and removes them in codBarras (Productos in
-- one query, Producto in the others): both as the given SQL names them.
CREATE TABLE IF NOT EXISTS CBarras (Codigo TEXT, FechaA DATETIME, Producto INTEGER);
CREATE TABLE IF NOT EXISTS codBarras (Numero INTEGER, Codigo TEXT, FechaA DATETIME, Producto INTEGER, Productos INTEGER);
CREATE TABLE IF NOT EXISTS DatosPrincipales (NomTienda TEXT, Tipo_Programa TEXT);
CREATE TABLE IF NOT EXISTS DatosEmpresa (NumeroDecimales INTEGER, SegundoIvaVisible BOOLEAN, NomPrimerImpuesto TEXT);
CREATE TABLE IF NOT EXISTS Cajas (Identificador TEXT, CodEmpleadoAbierto INTEGER, Id_Caja INTEGER, Caja TEXT, TextoLabel TEXT, TextoBoton TEXT, imagen TEXT, cColorFondoBoton TEXT, cColorMargenBoton TEXT, Color TEXT);
-- The bakery's prepared products and their ingredients (frm_ProdElaborado).
CREATE TABLE IF NOT EXISTS ProductosPanaderia (Codigo INTEGER, DescripcionPa TEXT, descripcion TEXT, Precio REAL, Iva REAL, CodigoIdeal TEXT, Costeproductobonificacion REAL, cCoste REAL, Seccion INTEGER, Proveedor INTEGER, cMerma REAL, cingredientes REAL, cCambiando REAL, cCongelado REAL, cCongelador REAL, cPreparar REAL, TipoSuma TEXT);
CREATE TABLE IF NOT EXISTS PR_Ingredientes (Def_PR_Ingredientes INTEGER, Def_PR_Ingredientes_PR_Producto INTEGER, Codigo TEXT, Nombre TEXT, descripcion TEXT, Precio REAL, Unidad TEXT);
CREATE TABLE IF NOT EXISTS Ingredientes (CodigoPadre INTEGER, CodigoHijo INTEGER, Cantidad REAL);
-- Books (frm_ProductoLibro): seasons, authors, genres, languages, the publishers' touch panel, and the book data.
CREATE TABLE IF NOT EXISTS Temporadas (Codigo INTEGER, Temporada TEXT);
CREATE TABLE IF NOT EXISTS Autor (Id INTEGER, Autor TEXT, codigo INTEGER, nombre TEXT, apellidos TEXT);
CREATE TABLE IF NOT EXISTS Genero (Id INTEGER, Genero TEXT);
CREATE TABLE IF NOT EXISTS Lengua (Id INTEGER, Lengua TEXT);
CREATE TABLE IF NOT EXISTS Editoriales (Codigo INTEGER, Nombre TEXT, Color TEXT);
-- The sections' touch panel reads each section's holder as it does a supplier's.
ALTER TABLE Secciones ADD COLUMN Titular TEXT;
CREATE TABLE IF NOT EXISTS PvpProductosPapeleria (Codigo INTEGER, DescLibro TEXT, DescLibro2 TEXT, Codautor INTEGER, Editorial INTEGER, Isbn TEXT, IdIVA INTEGER, PvP REAL, Coste REAL, Seccion INTEGER, Proveedor INTEGER, TallaColor TEXT, CodigoBase TEXT, EsLibro BOOLEAN);
CREATE TABLE IF NOT EXISTS IVAProductosPapeleriaTPV (Id INTEGER, IVA REAL);
-- Textiles by size and colour (frm_ProductoTexTallaColor): the colours and sizes to choose from and those of each product.
CREATE TABLE IF NOT EXISTS PRODUCTOS_TEXTIL (COD_PROD_TEXTIL INTEGER, NOMBRE TEXT);
CREATE TABLE IF NOT EXISTS PRODUCTOS_TEXTIL_COLOR (COD_PROD_TEXTIL INTEGER, COD_COLOR INTEGER, DESCRIPCION TEXT);
CREATE TABLE IF NOT EXISTS PRODUCTOS_TEXTIL_TALLA (COD_PROD_TEXTIL INTEGER, COD_TALLA INTEGER, DESCRIPCION TEXT);
CREATE TABLE IF NOT EXISTS "PRODUCTOS_ESTILISMO_DISEÑO_COLOR" (COD_COLOR INTEGER, DESCRIPCION TEXT);
CREATE TABLE IF NOT EXISTS "PRODUCTOS_ESTILISMO_DISEÑO_TALLAS" (COD_TALLA INTEGER, DESCRIPCION TEXT);
CREATE TABLE IF NOT EXISTS tcProducTallaColor (TacolCodProduc INTEGER, TacolCodTalla INTEGER, TacolCodColor INTEGER, TacolPrecio1 REAL, TacolPrecio2 REAL, TacolPrecio2PorCant REAL, TacolPrecio3 REAL, Tacoliva REAL, TacolStock REAL, TacolReferencia TEXT);
