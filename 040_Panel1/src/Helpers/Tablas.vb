' Lookup classes of the hidden numbers and strings of frmEspera and NumberingHelper.
' Their values are not in this repository: every member answers the empty value of its type.
Namespace Helpers
    Friend NotInheritable Class ValueTable
        Public Shared Function GetInt32(ByVal id As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetSingle(ByVal id As Integer) As Single
            Return 0
        End Function
    End Class

    Friend NotInheritable Class StringTable
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class StringConstants
        Public Shared Function c66c9eee658244878be2a5997a234f30d(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
