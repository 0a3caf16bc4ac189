CREATE TABLE IF NOT EXISTS Otros (Empresa TEXT, NumFacInicial TEXT, animacion BOOLEAN, PuertoEsClaveMasSecuencial INTEGER, PesajeBasculasSerie INTEGER);
CREATE TABLE IF NOT EXISTS terminales (Codigo INTEGER, NumeroTerminal TEXT);
CREATE TABLE IF NOT EXISTS BASE_CONTROL_BOLETA (ID_TPV_CONTROL_BOLETA INTEGER);
CREATE TABLE IF NOT EXISTS ConfiguracionBBDD (ByteBalanza TEXT);
CREATE TABLE IF NOT EXISTS variablesBota_visual (variable TEXT, valor TEXT);
CREATE TABLE IF NOT EXISTS FazLibroRegFac (FazLibroRegFactura BOOLEAN);
CREATE TABLE IF NOT EXISTS LINEASCOLORES (codigo INTEGER, valor TEXT);
CREATE TABLE IF NOT EXISTS CajaDiariaPermisos (EstadoPermiso TEXT);
CREATE TABLE IF NOT EXISTS tbEmpresas (Password_Cierre TEXT);
-- The confidentiality contract, the invoice footnote and its print flag (a row with IdTickets = -1).
CREATE TABLE IF NOT EXISTS ConfiguracionRegistro (ContratoConfidencial TEXT, ContratoImprimir BOOLEAN, ContratoEmpresa TEXT, ContratoDirNombre TEXT);
CREATE TABLE IF NOT EXISTS AT_OBSERVACIONES (AT_OBSERVACIONES TEXT);
CREATE TABLE IF NOT EXISTS ATICKETS (IdTickets INTEGER, AT_IMPRIMIR_FACTURA BOOLEAN);
-- The data-protection clause with the company name of its default text, and its print flag (a row with COD_VAR = 26).
CREATE TABLE IF NOT EXISTS T_ProteccionDatosRGPD (txtContrato TEXT, razon_social TEXT);
CREATE TABLE IF NOT EXISTS VARIOS (COD_VAR INTEGER, imprimir BOOLEAN);
