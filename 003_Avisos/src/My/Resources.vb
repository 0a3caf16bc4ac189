Namespace My.Resources

    ''' <summary>
    ''' Los recursos del proyecto (su Resources.resx no está en el repositorio). Los números salen de
    ''' su uso: origen (0, 0) de la posición inicial y de los degradados, pasos de 5 píxeles al abrir
    ''' y cerrar los avisos desde alto 0. Separador, idioma, conexiones, consulta y tabla de
    ''' frmAvisoError son los que usa frmAviso en los mismos sitios; el fichero de configuración, el de
    ''' frmAvisoCaducidadTPV. El idioma predeterminado es el de parconfgeneral, el que lee el arranque.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property texto_para_separar As String = Utilidades.Constantes.Comunes.PATH_SEPARATOR
        Friend ReadOnly Property columna_inicial As Integer = 0
        Friend ReadOnly Property fila_inicial As Integer = 0
        Friend ReadOnly Property altoInicial As Integer = 0
        Friend ReadOnly Property altoCerrado As Integer = 0
        Friend ReadOnly Property desplazamiento As Integer = 5
        Friend ReadOnly Property SistemaCoordenadasWindows As Integer = 1
        Friend ReadOnly Property castellano As String = Utilidades.Comunes.COD_IDIOMA_DEFECTO
        Friend ReadOnly Property NombreTablaAviso As String = Utilidades.Constantes.Comunes.BD_PROCESOS
        Friend ReadOnly Property Provider As String = "Microsoft.ACE.OLEDB.12.0; Persist Security Info=False; Data Source= "
        Friend ReadOnly Property FichConfig As String = "configGlobal.mdb"
        Friend ReadOnly Property conex_bd_configuracion As String = Utilidades.Constantes.ConexionBD.RUTA_CONFIGURACION_CONEXION
        Friend ReadOnly Property conex_bd_porDefecto As String = Utilidades.Constantes.ConexionBD.RUTA_CONFIGURACION_CONEXION
        Friend ReadOnly Property consulta_conf_bd As String = "select disco,proc from Configuracion"
        Friend ReadOnly Property datos_bd_servidor As String = "disco"
        Friend ReadOnly Property datos_bd_disco As String = "proc"
        Friend ReadOnly Property SQLIdiomaPredeterminado As String = "SELECT IdiomaPorDefecto AS CodLanguage, 'Avisos' AS CodAplicacion FROM parconfgeneral"
    End Module

End Namespace
