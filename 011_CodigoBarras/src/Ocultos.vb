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
        Public Shared ReadOnly Property Cell_ns_cantidad As String = String.Empty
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
