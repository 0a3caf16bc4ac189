' Lookup of the hidden strings of EnviarFacturaCR (SQL, column names, folders, file suffixes, codes).
' Its values are not in this repository: every member answers the empty value of its type.
Public NotInheritable Class fD
    Public Shared Function getFinalInicioFactura(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class
