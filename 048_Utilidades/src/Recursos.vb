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

' The same kind of lookup, which several parts (002, 008, 011, 022) call under this name.
Namespace Global.A
    Public NotInheritable Class c3bf6db56e1f1171fa7c8e5c94441e032
        Public Shared Function c66c9eee658244878be2a5997a234f30d(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
