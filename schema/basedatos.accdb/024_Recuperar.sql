-- 024_Recuperar: the catalogues its recovery dialog lists (F_BAJA set = deleted; recovering clears it),
-- the partner key of the computer and the migration flags it reads on load.
CREATE TABLE IF NOT EXISTS Generostb (ciGeCodigo INTEGER, caGeNombre TEXT, caGeObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Lenguastb (ciLeCodigo INTEGER, caLeNombre TEXT, caLeObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Marcastb (ciMaCodigo INTEGER, caMaNombre TEXT, caMaObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS RaPackServiciostb (ciPsCodigo INTEGER, caPsNombre TEXT, caPsObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS RaPacksSpatb (ciPaCodigo INTEGER, caPaNombre TEXT, caPaObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS RaProductosdtb (ciPrCodigo INTEGER, ciMaCodigo INTEGER, cfMaMarca TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS RaProductostb (ciPrCodigo INTEGER);
CREATE TABLE IF NOT EXISTS Proveedorestb (ciPrCodigo INTEGER, caPrNombre TEXT, caPrApellido1 TEXT, caPrApellido2 TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Razastb (ciRzCodigo INTEGER, caRzNombre TEXT, caRzObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Seccionestb (ciSeCodigo INTEGER, caSeNombre TEXT, caSeObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Serviciostb (ciPsCodigo INTEGER, caPsNombre TEXT, caPsObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Tallastb (ciTaCodigo INTEGER, caTaNombre TEXT, caTaObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Talleretb (ciTaCodigo INTEGER, caTaNombre TEXT, caTaObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS Temporadastb (ciTeCodigo INTEGER, caTeNombre TEXT, caTeObservaciones TEXT, F_BAJA DATETIME);
CREATE TABLE IF NOT EXISTS tbl_Empleados (codigoEmpleado INTEGER, Nombre TEXT, F_BAJA DATETIME, ID_Empleado TEXT);
CREATE TABLE IF NOT EXISTS Formas_Pago (Codigo TEXT, Cuenta TEXT, F_BAJA DATETIME, Descripcion TEXT, Imagen TEXT, Color TEXT, idEmpresa TEXT, Tipo TEXT);
CREATE TABLE IF NOT EXISTS Personal (Personalnc TEXT, scp INTEGER, codigo TEXT, Nombre TEXT);
CREATE TABLE IF NOT EXISTS CTR_Migracion (SUA TEXT, Usuario TEXT);
