' Lookup classes of the hidden strings and numbers of this part. Their values are not in this repository:
' every member answers the empty value of its type.
Namespace Global.EmbeddedResources
    Public NotInheritable Class StringConstants
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Public NotInheritable Class NumericConstants
        Public Shared Function ReadInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

' The named values the files take from the imports Utilidades.ConstantesVB, .Formatear, .Moneda and .GUI (and the
' user and supervisor ids), which no file holds: the FTP access and settings queries (AccesoFTP, Configuracion) and
' their columns, the module number of the price screen's extras, the texts of its notices, and the colour-length
' and zoom-colour counts its supplier tiles use.
Friend Module ConstantesVB
    Public Const ACCESO_FTP As String = "SELECT PuertoFTP FROM AccesoFTP"
    Public Const NUM_PUERTO_FTP As Integer = 21
    Public Const CONFIGURACION As String = "SELECT JornadaLaboral, CarpetasPorColumna FROM Configuracion WHERE JornadaLaboral IS NOT NULL"
    Public Const CONFIGURACION_JORNADA_LABORAL As String = "JornadaLaboral"
    Public Const CONFIGURACION_CARPETAS_POR_COLUMNA As String = "CarpetasPorColumna"
    Public Const StrCarpetasEnLista As String = "Lista"
    Public Const ID_MODULO_PRECIOS As Integer = 41
    Public Const PREGUNTA_AUMENTAR_PVP_PRODUCTOS As String = "¿Aplicar el aumento a los precios de venta?"
    Public Const ADVERTENCIA_AUMENTAR_PVP As String = "Los precios cambiados no se pueden recuperar. ¿Continuar?"
    Public Const PRECIOS_CABECERA_SI_NO As String = "Precios"
    ' A colour is stored as its ARGB number (as the payment and employee tiles keep theirs): longer than 3 characters.
    Public Const Num_letras As Integer = 3
    Public Const Num_Grupos As Integer = 4
    ' The user of the session; the start logs no user in, so there is none.
    Public Const IDUsuario As String = ""
End Module

Friend NotInheritable Class DefaultTitles
    Public Const DefaultTitle As String = "Precios"
End Class

' The program's settings by number; their values are not in this repository.
Friend NotInheritable Class Ajustes
    Public Shared Function GetDescripcion(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Friend NotInheritable Class Constantes
    ' The licence type that AcceptClick, beside CheckLicense, treats as the expired demo: level 1, as 015 and 009
    ' treat it.
    Public Const TipoLicFF As Integer = 1
    ' The setting (Ajustes.GetDescripcion) that holds the supervisor's user.
    Public Const IdUsuarioSupervisor As Integer = 1
End Class
