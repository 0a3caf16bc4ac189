' Lookup classes of the hidden numbers and strings of frmAviso.
' Their values are not in this repository: every member answers the empty value of its type.
Namespace Actualizaciones
    Friend NotInheritable Class EmbeddedData
        Public Shared Function ReadInt32(ByVal id As Integer) As Integer
            Return 0
        End Function

        Public Shared Function ReadSingle(ByVal id As Integer) As Single
            Return 0
        End Function

        Public Shared Function ReadDouble(ByVal id As Integer) As Double
            Return 0
        End Function
    End Class

    Friend NotInheritable Class StringResources
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
