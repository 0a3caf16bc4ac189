' Lookup classes of the hidden numbers and strings of this part. Their values are not in this
' repository: every member answers the empty value of its type.
Namespace EmbeddedResources
    Public NotInheritable Class EmbeddedBinaryReader
        Public Shared Function ReadInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

    Public NotInheritable Class EmbeddedStringReader
        Public Shared Function ReadString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
