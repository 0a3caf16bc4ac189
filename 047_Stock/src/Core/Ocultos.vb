' Clases de consulta de los textos y números ocultos de esta parte. Sus valores no están en este repositorio:
' cada miembro devuelve el valor vacío de su tipo.
Namespace Global.Core

    Friend NotInheritable Class StringPool
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function

        Public Shared Function GetText(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class EmbeddedResourceReader
        Public Shared Function ReadInt32(ByVal id As Integer) As Integer
            Return 0
        End Function

        Public Shared Function ReadDouble(ByVal id As Integer) As Double
            Return 0
        End Function

        Public Shared Function ReadSingle(ByVal id As Integer) As Single
            Return 0
        End Function

        Public Shared Function GetConfigNumber(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

End Namespace
