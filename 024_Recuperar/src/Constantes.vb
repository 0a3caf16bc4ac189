' Los nombres que frm_Principal lee y que ningún fichero tenía: catálogos, consultas, campos,
' prefijos de incidencia y textos. Sus textos de pantalla y mensajes no están en este repositorio
' (quedan vacíos).

Public NotInheritable Class Constantes
    ' Cada catálogo se llama como su tabla.
    Public Const Tarifas As String = "Tarifas", Periodos As String = "Periodos", Ejercicios As String = "Ejercicios"
    Public Const Provincias As String = "Provincias", Paises As String = "Paises", Estados As String = "Estados"
    Public Const Idiomas As String = "Idiomas", Monedas As String = "Monedas", Impuestos As String = "Impuestos"
    Public Const ZonasListadosLaborales As String = "ZonasListadosLaborales", Medios As String = "Medios"
    Public Const MailCampanyas As String = "MailCampanyas", GruposLaborales As String = "GruposLaborales"
    Public Const ConceptosFactura As String = "ConceptosFactura", Prescriptores As String = "Prescriptores"
    Public Const Socios As String = "Socios", Docentes As String = "Docentes", Administrativos As String = "Administrativos"
    Public Const Ubicaciones As String = "Ubicaciones", Clientes As String = "Clientes"
    ' La tabla del personal que lleva el ordenador (Obtener_ClavePadreSocio).
    Public Const Personal As String = "Personal"

    Public Const ColeccionVacia As Integer = 0
    Public Const sinNada As Integer = 0
    ' Recuperar es dar de alta otra vez: se borra la fecha de baja.
    Public Const ValorGeneral As String = "Null"
    Public Const ValorEjercicio As String = "Null"
    Public Const IdiomaPorDefecto As String = Utilidades.Comunes.COD_IDIOMA_DEFECTO
    ' La base de datos del programa, donde la tabla Parametro guarda el disco y el procesador.
    Public Const CR_Excel_ucDatos As String = "\BaseDatos.accdb"
    Public Const EjecutableExterno As String = ""
End Class

Public NotInheritable Class Tablas
    ' Las filas dadas de baja de cada catálogo, con su código (K1) y su descripción.
    Private Const Borradas As String = " where F_BAJA is not null"
    Public Const Tarifas As String = "select Codigo as K1, Descripcion from Tarifas" & Borradas
    Public Const Periodos As String = "select Codigo as K1, Descripcion from Periodos" & Borradas
    Public Const Ejercicios As String = "select Codigo as K1, Descripcion from Ejercicios where F_BAJA_Ejercicio is not null"
    Public Const Provincias As String = "select Codigo as K1, Descripcion from Provincias" & Borradas
    Public Const Paises As String = "select Codigo as K1, Descripcion from Paises" & Borradas
    Public Const Estados As String = "select Codigo as K1, Descripcion from Estados" & Borradas
    Public Const Idiomas As String = "select Codigo as K1, Descripcion from Idiomas" & Borradas
    Public Const Monedas As String = "select Codigo as K1, Descripcion from Monedas" & Borradas
    Public Const Impuestos As String = "select Codigo as K1, Descripcion from Impuestos" & Borradas
    Public Const ZonasListadosLaborales As String = "select Codigo as K1, Descripcion from ZonasListadosLaborales" & Borradas
    Public Const Medios As String = "select Codigo as K1, Descripcion from Medios" & Borradas
    Public Const MailCampanyas As String = "select Codigo as K1, Descripcion from MailCampanyas" & Borradas
    Public Const GruposLaborales As String = "select Grupo as K1, Descripcion from GruposLaborales" & Borradas
    Public Const ConceptosFactura As String = "select Codigo as K1, Descripcion from ConceptosFactura" & Borradas
    Public Const Prescriptores As String = "select Codigo as K1, Nombre as Descripcion from Prescriptores" & Borradas
    Public Const Socios As String = "select Codigo as K1, Nombre as Descripcion from Socios" & Borradas
    Public Const Docentes As String = "select Codigo as K1, Nombre as Descripcion from Docentes" & Borradas
    Public Const Administrativos As String = "select Codigo as K1, Nombre as Descripcion from Administrativos" & Borradas
    Public Const Ubicaciones As String = "select Codigo as K1, Nombre as Descripcion from Ubicaciones" & Borradas
    Public Const Clientes As String = "select Codigo as K1, Nombre as Descripcion from Clientes" & Borradas
    Public Const IdiomaUsuario As String = "select IdiomaPorDefecto from parconfgeneral"
    Public Const CtrConectionDisco_processor As String = "select disco, procesador from Parametro"
End Class

Public NotInheritable Class TablasLocales
    Public Const CTR_Migracion As String = "select SUA, Usuario from CTR_Migracion"
End Class

Public NotInheritable Class dbFields
    ' C y D son las columnas de la rejilla con el código y la descripción; NCN y ND, los campos
    ' de la consulta que muestran (K1 es el alias del código en todas las consultas).
    Public Const C As String = "Codigo", D As String = "Descripcion"
    Public Const NCN As String = "k1", ND As String = "Descripcion", NC As String = "nc"
    Public Const F_ALTA As String = "F_BAJA=", F_ALTA_Ejercicio As String = "F_BAJA_Ejercicio="
    Public Const SCP As String = "scp", SUA As String = "SUA", Usuario As String = "Usuario"
    Public Const Siglas_Usu As String = "IdiomaPorDefecto", Disco As String = "disco", Procesador As String = "procesador"
End Class

Public NotInheritable Class Consultas
    ' Condiciones sobre el código y la descripción de la fila (el valor y su comilla final los pone quien llama).
    Public Const WhereCodigo As String = "Codigo = "
    Public Const AndDescripcion As String = " and Descripcion = '"
    Public Const WhereCodigoNumerico As String = " where F_BAJA is null and Codigo = "
    Public Const WhereCodigoNumericoGrupo As String = " where F_BAJA is null and Grupo = "
    Public Const AndDescripcionNumerico As String = " and Descripcion <> '"
    Public Const EjercicioBuscar As String = "F_BAJA", EjercicioReemplazo As String = "F_BAJA_Ejercicio"
End Class

' Los códigos de incidencia de cada catálogo.
Public NotInheritable Class Prefijos
    Public Const Tarifas As String = "REC_TAR", Periodos As String = "REC_PER", Ejercicios As String = "REC_EJE"
    Public Const Provincias As String = "REC_PRO", Paises As String = "REC_PAI", Estados As String = "REC_EST"
    Public Const Idiomas As String = "REC_IDI", Monedas As String = "REC_MON", Impuestos As String = "REC_IMP"
    Public Const ZonasListadosLaborales As String = "REC_ZLL", Medios As String = "REC_MED"
    Public Const MailCampanyas As String = "REC_MAI", GruposLaborales As String = "REC_GRU", Clientes As String = "REC_CLI"
End Class

Public NotInheritable Class DataBase
    Public Const ConectionStringWithPass As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
End Class

Public NotInheritable Class Textos
    Public Const TituloProvincias As String = "", TituloEstados As String = "", TituloZonasListadosLaborales As String = ""
    Public Const TituloClientes As String = "", BuscarImpuestos As String = "", TituloAbrirBaseDatos As String = "", FiltroBaseDatos As String = ""
    Public Const Tarifa As String = "", Periodo As String = "", Provincia As String = "", Pais As String = "", Estado As String = ""
    Public Const Idioma As String = "", Moneda As String = "", Impuesto As String = "", ZonaListadosLaborales As String = ""
    Public Const Medio As String = "", MailCampanya As String = "", GrupoLaboral As String = "", ConceptoFactura As String = ""
    Public Const Prescriptor As String = "", Socio As String = "", Docente As String = "", Administrativo As String = ""
    Public Const Ubicacion As String = "", Cliente As String = ""
End Class

Public NotInheritable Class Mensajes
    Public Const NoCampoClave1 As String = "", NoCampoClave2 As String = "", NoDescripcion1 As String = "", NoDescripcion2 As String = ""
    Public Const NoCodigo1 As String = "", NoCodigo2 As String = "", NoMismoCodigo1 As String = "", TituloMismoCodigo As String = ""
    Public Const DialogoError1 As String = ""
End Class
