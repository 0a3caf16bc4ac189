' Values that the files of 004 ask for by number (StringTable, ResourceBlob): their values are not in this
' repository; each one answers the empty value of its type.
Namespace Global.App

    Friend NotInheritable Class StringTable
        Friend Shared Function GetString(numero As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class ResourceBlob
        Friend Shared Function ReadInt32(numero As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function ReadDouble(numero As Integer) As Double
            Return 0
        End Function
        Friend Shared Function ReadSingle(numero As Integer) As Single
            Return 0
        End Function
    End Class

End Namespace
