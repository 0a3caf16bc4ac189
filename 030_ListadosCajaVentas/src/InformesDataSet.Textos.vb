' Tablas de textos ocultos que llaman los trozos del conjunto de datos (los nombres de sus columnas). Sus valores
' no están en este repositorio: cada miembro devuelve la cadena vacía.
Namespace Global.Protection
    Friend NotInheritable Class StringDecoder
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace

Friend NotInheritable Class StringTable
    Public Shared Function GetString(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class
