' Lookup class of the hidden strings of this part. Its values are not in this repository:
' every member answers the empty value of its type.
Namespace EmbeddedResources
    Public NotInheritable Class EncodedStringTable
        Public Shared Function DecodeString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
