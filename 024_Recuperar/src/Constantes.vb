' Los nombres que frm_Principal lee: catálogos, consultas, campos,
' prefijos de incidencia y textos.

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

    ' La primera fila de la rejilla y una rejilla sin filas: dicen su valor.
    Public Const ColeccionVacia As Integer = 0
    Public Const sinNada As Integer = 0
    ' Recuperar es dar de alta otra vez: se borra la fecha de baja.
    Public Const ValorGeneral As String = "Null"
    Public Const ValorEjercicio As String = "Null"
    Public Const IdiomaPorDefecto As String = Utilidades.Comunes.COD_IDIOMA_DEFECTO
    ' La base de datos del programa, donde la tabla Parametro guarda el disco y el procesador.
    Public Const CR_Excel_ucDatos As String = "\BaseDatos.accdb"
    ' El programa de restauración de la base de datos (el de 017, part 028), junto al programa.
    Public Const EjecutableExterno As String = "\RecuperarBaseDatos.exe"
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
    ' Títulos de la pantalla, nombres de cada catálogo en los avisos y el diálogo de abrir otra base.
    Public Const TituloProvincias As String = "provincias", TituloEstados As String = "estados", TituloZonasListadosLaborales As String = "zonas de listados laborales"
    Public Const TituloClientes As String = "clientes", BuscarImpuestos As String = "impuestos", TituloAbrirBaseDatos As String = "Abrir base de datos"
    Public Const FiltroBaseDatos As String = "Bases de datos|*.accdb;*.mdb"
    Public Const Tarifa As String = "tarifa", Periodo As String = "periodo", Provincia As String = "provincia", Pais As String = "país", Estado As String = "estado"
    Public Const Idioma As String = "idioma", Moneda As String = "moneda", Impuesto As String = "impuesto", ZonaListadosLaborales As String = "zona de listados laborales"
    Public Const Medio As String = "medio", MailCampanya As String = "campaña de correo", GrupoLaboral As String = "grupo laboral", ConceptoFactura As String = "concepto de factura"
    Public Const Prescriptor As String = "prescriptor", Socio As String = "socio", Docente As String = "docente", Administrativo As String = "administrativo"
    Public Const Ubicacion As String = "ubicación", Cliente As String = "cliente"
End Class

Public NotInheritable Class Mensajes
    ' El aviso de un código ya en uso: "El código 5 ya existe en otra tarifa activa. ..."
    Public Const NoCampoClave1 As String = "El código ", NoCampoClave2 As String = " ya existe en otra ", NoDescripcion1 As String = " activa." & vbCrLf & "Para recuperar esta "
    Public Const NoDescripcion2 As String = " cambie antes el código de la otra ", NoCodigo1 As String = "." & vbCrLf & "No se puede recuperar la ", NoCodigo2 As String = " con el código "
    Public Const NoMismoCodigo1 As String = ".", TituloMismoCodigo As String = "Código en uso"
    Public Const DialogoError1 As String = "No se pudo abrir la base de datos: "
End Class
