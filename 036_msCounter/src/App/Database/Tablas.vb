' Lookup classes of the hidden strings and numbers of DatabaseHelper.
' Their values are not in this repository: every member answers the empty value of its type.
Namespace App.Database
    Friend NotInheritable Class StringTable
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class IntConstants
        Public Shared Function GetInt(ByVal id As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetDouble(ByVal id As Integer) As Double
            Return 0
        End Function
    End Class
End Namespace
