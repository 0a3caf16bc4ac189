' Lookup class of the hidden strings of this part (SQL, column names, captions, formats, file names). Its values are
' not in this repository: every member answers the empty value of its type.
Namespace Global.Resources
    Public NotInheritable Class StringPool
        Public Shared Function DecodeString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
