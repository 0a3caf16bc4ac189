' The named constants that the licence client forms read (licence type codes, database name markers,
' SQL, column and file names, address parameters). None of them grants a licence: the licence types are
' only compared with what the licence read gives (without a licence, the free type 0, which gets the
' notice), the codes are only sent to the licence server, whose stand-in refuses every request, and the
' marker files are read by nothing. The address of the licence server is the setting ServidorLicencias.
Namespace msCounter
    Friend NotInheritable Class ConstantesMsCounter
        ' Distinct codes of the licence types; the free one is what the licence read gives without a licence.
        Friend Const tipoLicGratis As Integer = 0, tipoLicPro As Integer = 1, tipoLicPay1 As Integer = 2, tipoLicPay5 As Integer = 3
        Friend Const tipoLic100Cajas As Integer = 4, tipoLic600Cajas As Integer = 5
        ' The database name is the file name before its extension; on a server (a login in the connection
        ' string) it is the database's own name.
        Friend Const baseDatosMsCounterPRO As String = ".", stringOrigen As String = "uid", stringDestino As String = "user"
        ' The databases of the DalleNia programme count their requests by year instead of by month.
        Friend Const nombreDalleNia As String = "DALLENIA", mes As String = "MES", mes_1 As String = "AÑO"
    End Class

    Friend NotInheritable Class calculos
        ' The licence read replaces the initial (free) type; national and advanced are two more types.
        Friend Const codilogintPass As Integer = ConstantesMsCounter.tipoLicGratis, nacional As Integer = 6, avanzada As Integer = 7
    End Class

    Friend NotInheritable Class Cadenas
        Friend Const Basico As String = "Basico"
    End Class

    Friend NotInheritable Class Datos
        ' titulo joins the assembly and the form in the name the form is coloured under, and is the language
        ' of the stand-alone start (not translated).
        Friend Const titulo As String = ".", anex As String = "uid", anex2 As String = "user"
    End Class

    ' The disk serials and the city the request sends, kept in Variable by disk (and processor).
    Friend NotInheritable Class Rutas
        Friend Const Datos As String = "SELECT Texto AS Id FROM Variable WHERE Disco = '"
    End Class

    Friend NotInheritable Class Archivos
        Friend Const pc As String = "' AND Nombre = 'SerialHD'", pcU As String = "' AND Nombre = 'SerialHDU'", pathSegment As String = "' AND Nombre = 'City'"
    End Class

    Friend NotInheritable Class Campos
        Friend Const Id As String = "Id"
    End Class

    ''' <summary>Los nombres que frmRecuperar lee sin clase.</summary>
    Friend Module ConstantesRecuperar
        Friend Const idiomaSelectInicio As String = "es-ES", idiomaCastellano As String = "castellano"
        ' The two licence tables numeroActual and RepararDatosTerminal know: the numbers and the codes.
        Friend Const constRestaurarNumeros As String = "SISTEMA", constRestaurarCodigos As String = "ARTICULOS", constReparacionEnviado As String = "Reparación manual enviada"
        Friend Const constRestaurador As String = "Activación manual", constSinLimite As String = "Sin límite", constNoConexionWinCounter As String = "No hay conexión a Internet."
        Friend Const rutaCopiaSeguridad As String = "\_copiaSeguridad.txt", rutaINI As String = "\_ini.txt", mesFijoBD As String = "BASEDATOS"
        ' The licence names the request sends for each licence type.
        Friend Const codigoCASTELLANO As String = "GRATIS", codigoPRO As String = "PRO", codigoPAY1 As String = "PAY1", codigoPAY5 As String = "PAY5"
        Friend Const codigoRALDETRO As String = "RALDETRO", codigoDESCONOCIDO As String = "DESCONOCIDO"
        ' The licence dates of sistema, and the numbers left of a licence table ({2}) for a disk ({0}) and processor ({1}).
        Friend Const tablaDatosGenerales As String = "SELECT * FROM sistema", tablainirestaurador As String = "SELECT Max(califica) AS Disponibles FROM {2} WHERE clave = '{0}' AND proc = '{1}'"
        Friend Const campoFechaActivacion As String = "f_instalacion", campoFechaCaducidad As String = "F_Fin_Mensual", campoFechaUltimo As String = "F_Fin_Prorroga"
        Friend Const campoNumerosDisponibles As String = "Disponibles", SEPARADOR_COND As String = "&Identificador="
        ' The request's fields after the country (parametro5 heads the code number it sends).
        Friend Const parametro1 As String = "&FechaReparacion=", parametro2 As String = "&Motivo=", parametro4 As String = "&FechaActivacion=", parametro5 As String = "NUM-"
        Friend Const parametro5b As String = "&Licencia=", parametro12 As String = "&FechaCaducidad=", parametro13 As String = "&FechaUltimo=", parametro19 As String = "&BaseDatos="
        Friend Const parametro20 As String = "&Codigo=", parametro21 As String = "&Fecha=", parametro22 As String = "&CodigoPro="

        Friend ReadOnly Property URL_GOOGLE As String
            Get
                Return My.Settings.ServidorLicencias & "Recuperar.asp?Pais="
            End Get
        End Property
    End Module
End Namespace
