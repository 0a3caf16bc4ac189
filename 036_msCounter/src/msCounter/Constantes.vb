' The named constants that the licence client forms read (licence type codes, database name markers,
' SQL, column and file names, address parameters). Their values are not in this repository: each
' holds the empty value of its type. The address of the licence server is the setting ServidorLicencias.
Namespace msCounter
    Friend NotInheritable Class ConstantesMsCounter
        Friend Const tipoLicGratis As Integer = 0, tipoLicPro As Integer = 0, tipoLicPay1 As Integer = 0, tipoLicPay5 As Integer = 0
        Friend Const tipoLic100Cajas As Integer = 0, tipoLic600Cajas As Integer = 0
        Friend Const baseDatosMsCounterPRO As String = "", stringOrigen As String = "", stringDestino As String = ""
        Friend Const nombreDalleNia As String = "", mes As String = "", mes_1 As String = ""
    End Class

    Friend NotInheritable Class calculos
        Friend Const codilogintPass As Integer = 0, nacional As Integer = 0, avanzada As Integer = 0
    End Class

    Friend NotInheritable Class Cadenas
        Friend Const Basico As String = ""
    End Class

    Friend NotInheritable Class Datos
        Friend Const titulo As String = "", anex As String = "", anex2 As String = ""
    End Class

    Friend NotInheritable Class Rutas
        Friend Const Datos As String = ""
    End Class

    Friend NotInheritable Class Archivos
        Friend Const pc As String = "", pcU As String = "", pathSegment As String = ""
    End Class

    Friend NotInheritable Class Campos
        Friend Const Id As String = ""
    End Class

    ''' <summary>Los nombres que frmRecuperar lee sin clase.</summary>
    Friend Module ConstantesRecuperar
        Friend Const idiomaSelectInicio As String = "", idiomaCastellano As String = ""
        Friend Const constRestaurarNumeros As String = "", constRestaurarCodigos As String = "", constReparacionEnviado As String = ""
        Friend Const constRestaurador As String = "", constSinLimite As String = "", constNoConexionWinCounter As String = ""
        Friend Const rutaCopiaSeguridad As String = "", rutaINI As String = "", mesFijoBD As String = ""
        Friend Const codigoCASTELLANO As String = "", codigoPRO As String = "", codigoPAY1 As String = "", codigoPAY5 As String = ""
        Friend Const codigoRALDETRO As String = "", codigoDESCONOCIDO As String = ""
        Friend Const tablaDatosGenerales As String = "", tablainirestaurador As String = ""
        Friend Const campoFechaActivacion As String = "", campoFechaCaducidad As String = "", campoFechaUltimo As String = ""
        Friend Const campoNumerosDisponibles As String = "", SEPARADOR_COND As String = ""
        Friend Const parametro1 As String = "", parametro2 As String = "", parametro4 As String = "", parametro5 As String = ""
        Friend Const parametro5b As String = "", parametro12 As String = "", parametro13 As String = "", parametro19 As String = ""
        Friend Const parametro20 As String = "", parametro21 As String = "", parametro22 As String = ""

        Friend ReadOnly Property URL_GOOGLE As String
            Get
                Return My.Settings.ServidorLicencias
            End Get
        End Property
    End Module
End Namespace
