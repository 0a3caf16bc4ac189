' Lookup classes of the hidden strings and numbers of this library.
' Their values are not in this repository: every member answers the empty value of its type.
Namespace Global.Resources
    Public NotInheritable Class StringResource
        Public Shared Function ReadString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Public NotInheritable Class BinaryResource
        Public Shared Function ReadInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace
