CREATE TABLE IF NOT EXISTS vct_colores (descripcion TEXT, cdgColor TEXT, tradscolor TEXT, colorformulario TEXT, colorformularioIdioma TEXT, coloresBotoncolor TEXT, tradscoloresboton TEXT, color TEXT);
CREATE TABLE IF NOT EXISTS TComprasPedWebSDK (Empresa INTEGER, CodProveedor INTEGER, Entidad TEXT, Consultas INTEGER);
CREATE TABLE IF NOT EXISTS Movimientos (IdMovimiento INTEGER, Cantidad REAL, FechaHora DATETIME, Idcaja INTEGER, NumComanda INTEGER, Comentario TEXT, REFERENCIA INTEGER, Stock REAL, IdProducto INTEGER, IdOperador INTEGER);
CREATE TABLE IF NOT EXISTS Operadores (IdOperador INTEGER, DescripcionOperador TEXT);
CREATE TABLE IF NOT EXISTS TipoMovimientos (IdMovimientos INTEGER, Descripcion TEXT);
CREATE TABLE IF NOT EXISTS codigos_total (cod_producto INTEGER, imp_coste_medio REAL);
