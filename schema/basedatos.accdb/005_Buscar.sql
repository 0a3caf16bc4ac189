-- 005_Buscar: the queries its facades hand the picker, the lists of its filter combos and the caption
-- of the regional code.
CREATE TABLE IF NOT EXISTS CLIENTES (Codigo INTEGER, Nombre TEXT, Apellido TEXT, Ruc TEXT, Telefono TEXT, Direccion TEXT, F_BAJA DATETIME, id INTEGER, Apellidos TEXT, FechaNacimiento DATETIME, Observaciones TEXT, DinDeposito REAL, ultimavisita DATETIME, nif TEXT, cif TEXT);
CREATE TABLE IF NOT EXISTS SERVICIOS (id INTEGER, CODIGO TEXT, Costo REAL, idservicio INTEGER, codigoS INTEGER, cgcNombreServicio TEXT, centrouno TEXT, Precio REAL, Impuesto REAL, SegundoImpuesto REAL, Duracion INTEGER, Margen REAL, Posicion INTEGER, MostrarEnCaja BOOLEAN, CATEGORIA INTEGER, Color TEXT, Foto TEXT, hotel TEXT, traduccion TEXT, bloqueado BOOLEAN, nombre TEXT, seccion INTEGER, codigocliente TEXT, MargenComercial REAL);
CREATE TABLE IF NOT EXISTS FORMA_PAGO (id INTEGER, Nombre TEXT);
CREATE TABLE IF NOT EXISTS Autores (CODIGO INTEGER, NOMBRE TEXT);
CREATE TABLE IF NOT EXISTS COLORES_TEXTIL (ID INTEGER, COLOR TEXT);
CREATE TABLE IF NOT EXISTS EDITORIAL (id INTEGER, nombre TEXT, Editorial TEXT);
CREATE TABLE IF NOT EXISTS Secciones (Codigo INTEGER, NombreSeccion TEXT, Nombre TEXT, Color TEXT, RutaImagen TEXT, PDV TEXT, Impresora INTEGER, Posicion INTEGER, codContexto INTEGER, the_color TEXT, fila TEXT, descargada INTEGER, CI TEXT, idSeccion TEXT, Id_Secciones INTEGER, "Código" INTEGER, NIF TEXT, Direccion TEXT, Telefono TEXT, visible TEXT, NumTienda TEXT);
CREATE TABLE IF NOT EXISTS Proveedores (CodProveedor INTEGER, RazonSocial TEXT, Codigo INTEGER, "Código" INTEGER, Nombre TEXT, Titular TEXT, NIF TEXT, Direccion TEXT, Telefono TEXT, Color TEXT, visible TEXT, borrar BOOLEAN);
CREATE TABLE IF NOT EXISTS Marcas (Id INTEGER, Marca TEXT, codigo INTEGER, nombre TEXT);
CREATE TABLE IF NOT EXISTS TipoIVA (Tipo REAL);
CREATE TABLE IF NOT EXISTS Empresa (IDENTIFICACIONREGIONAL TEXT, codEmpresa INTEGER, Nombre TEXT, Descabreviada TEXT, Direccion TEXT, pais BOOLEAN);
-- The company's number and its voucher decimals, as 004's refund reads them.
ALTER TABLE Empresa ADD COLUMN nidempr INTEGER;
ALTER TABLE Empresa ADD COLUMN EnableConfBono INTEGER;
-- The mobile sales schema its product, service, pack and spa searches read (Sentencias_Select).
CREATE TABLE IF NOT EXISTS ARTICULOS_MOVIL (ART_CODART TEXT, ART_NOMBRE TEXT, ART_CODIGOBARRA TEXT, ART_SINONIMOS TEXT, ART_PRODUCTO INTEGER, PRE_PRECIO REAL, PED_CODIGOBARRA TEXT, SEC_ID INTEGER, TAX_TASAIVA REAL, CAM_CODART INTEGER, FECHAHORA DATETIME);
CREATE TABLE IF NOT EXISTS OFERTAS_MOVIL (OFE_CODIGO TEXT, OFE_NOMBRE TEXT, SER_NOMBRE TEXT, OFE_PRECIOVENTA REAL, OFE_TIPO TEXT, SEC_ID INTEGER, FECHAHORA DATETIME);
