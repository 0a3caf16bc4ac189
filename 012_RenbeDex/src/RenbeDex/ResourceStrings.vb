' Lookup class of the hidden strings of ConexionNet.
' Its values are not in this repository: every call answers String.Empty.
Namespace AppHost
    Friend Module ResourceStrings
        Friend Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Module
End Namespace
