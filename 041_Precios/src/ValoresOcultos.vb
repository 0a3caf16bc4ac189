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
' user and supervisor ids), which no file holds. Their values are not in this repository: each is the empty value
' of its type, but for the two the code around names (the FTP port and the four zoom colours GetZoomColor maps).
Friend Module ConstantesVB
    Public Const ACCESO_FTP As String = ""
    Public Const NUM_PUERTO_FTP As Integer = 21
    Public Const CONFIGURACION As String = ""
    Public Const CONFIGURACION_JORNADA_LABORAL As String = ""
    Public Const CONFIGURACION_CARPETAS_POR_COLUMNA As String = ""
    Public Const StrCarpetasEnLista As String = ""
    Public Const ID_MODULO_PRECIOS As Integer = 0
    Public Const PREGUNTA_AUMENTAR_PVP_PRODUCTOS As String = ""
    Public Const ADVERTENCIA_AUMENTAR_PVP As String = ""
    Public Const PRECIOS_CABECERA_SI_NO As String = ""
    Public Const Num_letras As Integer = 0
    Public Const Num_Grupos As Integer = 4
    Public Const IDUsuario As String = ""
End Module

Friend NotInheritable Class DefaultTitles
    Public Const DefaultTitle As String = ""
End Class

Friend NotInheritable Class Ajustes
    Public Shared Function GetDescripcion(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Friend NotInheritable Class Constantes
    ' The licence type that AcceptClick, beside CheckLicense, treats as the expired demo.
    Public Const TipoLicFF As Integer = 0
    Public Const IdUsuarioSupervisor As Integer = 0
End Class
