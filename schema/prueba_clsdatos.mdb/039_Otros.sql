-- 039_Otros: the company database Form1 finds by its marker Prueba_clsDatosOtros.mdb. The TicketBAI flag,
-- the certificate of Empresa/EmpresaF and the credit-note counter, the temporary tables it empties (whose
-- given SQL names no column: one Id each), and the invoice headers (tdetallefra) and lines (tmeans) it repairs.
CREATE TABLE IF NOT EXISTS CElemental (Ticketbai BOOLEAN);
CREATE TABLE IF NOT EXISTS Empresa (claveCertificado TEXT, Nombrecertificado TEXT, NumFraCabono INTEGER);
CREATE TABLE IF NOT EXISTS EmpresaF (claveCertificado TEXT, Nombrecertificado TEXT);
CREATE TABLE IF NOT EXISTS pedifact (Id INTEGER);
CREATE TABLE IF NOT EXISTS facxsera (Id INTEGER);
CREATE TABLE IF NOT EXISTS temptfpi (Id INTEGER);
CREATE TABLE IF NOT EXISTS ttemptpvd (Id INTEGER);
CREATE TABLE IF NOT EXISTS tsubcta (Uempresa1 TEXT, Ufecha DATETIME);
CREATE TABLE IF NOT EXISTS tdetallefra (Dnumfra INTEGER, NumFactAlbar INTEGER, Ffecha DATETIME, Dffpor REAL, DffpImpo REAL, DCoste REAL, ImporCosteSiva REAL, ImpuestoIncluido BOOLEAN);
CREATE TABLE IF NOT EXISTS tmeans (NumFra INTEGER, Dnumfra INTEGER, numfac INTEGER, Referencia INTEGER, NumFactAlbar INTEGER, Dffvend INTEGER, unidadMedida INTEGER, civa INTEGER, Ffac618 INTEGER, SuplidoFra REAL, Dfac65 REAL, pdto REAL, ImporCosteSiva REAL, liquido REAL, iva2 INTEGER, civa2 INTEGER, ArticuloRecargoIva1 INTEGER, PRECIO_SALIDA REAL, TOTAL REAL);
