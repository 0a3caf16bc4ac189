' Lookup classes of this part's hidden strings (SQL, column names, texts). Their values are not in this
' repository: every member answers the empty value of its type.
Imports System.Runtime.CompilerServices

Public NotInheritable Class Cadenas
    Public Shared Function Obtener(ByVal id As Integer) As String
        Return String.Empty
    End Function

    Public NotInheritable Class Almacen
        Public Shared Function Obtener(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Class

Public NotInheritable Class Encriptar
    Public Shared Function Desencriptar(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Public NotInheritable Class Extensiones
    Public Shared Function TextoIdioma(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Namespace Lang
    Public NotInheritable Class Dictionary
        ' The quantity column of the print screen's selection grid.
        Public Shared ReadOnly Property Cell_ns_cantidad As String = "cantidad_sel"
    End Class
End Namespace

Public Module TextosOcultos
    ''' <summary>The captions of the print screen, by number.</summary>
    <Extension()>
    Public Function frmimprimotrodocumento(ByVal idioma As Idiomas, ByVal id As Integer) As String
        Return String.Empty
    End Function

    ''' <summary>The texts kept in the print screen as cipher text.</summary>
    <Extension()>
    Public Function DeCrypt(ByVal conexion As ConexionBD, ByVal texto As String, ByVal clave As String) As String
        Return String.Empty
    End Function
End Module

' The help tree's SQL pieces, column names and texts, named by their number in the literal pool they were taken to
' (one number may stand in two places that no one text fits, as MSG2490 ends a LIKE pattern and begins an INSERT):
' their values are not in this repository. The keyboard button's two captions are named.
Friend Module TextosArbol
    Friend Const MSG1117 As String = "", MSG11374 As String = "", MSG1154 As String = "", MSG1172 As String = "",
                 MSG1455 As String = "", MSG1610 As String = "", MSG1799 As String = "", MSG18139 As String = "",
                 MSG1899 As String = "", MSG2484 As String = "", MSG2490 As String = "", MSG2844 As String = "",
                 MSG2975 As String = "", MSG3039 As String = "", MSG3095 As String = "", MSG3171 As String = "",
                 MSG3188 As String = "", MSG3280 As String = "", MSG3374 As String = "", MSG3563 As String = "",
                 MSG4216 As String = "", MSG4229 As String = "", MSG4270 As String = "", MSG4367 As String = "",
                 MSG5327 As String = "", MSG5947 As String = "", MSG6740 As String = "", MSG6909 As String = "",
                 MSG8365 As String = ""
    Friend Const TeclasF2 As String = "Teclado (F2)", TeclasCerrar As String = "Cerrar teclado"
End Module
