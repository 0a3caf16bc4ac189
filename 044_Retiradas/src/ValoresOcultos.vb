' Lookup classes of the hidden strings and numbers of this part. Their values are not in this repository:
' every member answers the empty value of its type.
Namespace TPV
    Public NotInheritable Class textos
        Public Shared Function msgsConsulta(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Public NotInheritable Class clases
        Public Const clase1 As String = ""
        Public Const clase2 As String = ""
    End Class

    Public NotInheritable Class constantes
        Public Const simbolo_admiracion As Integer = 0
    End Class

    Public NotInheritable Class reglasPrograma
        Public Const num0 As Integer = 0
    End Class
End Namespace

Friend Module ValoresOcultos
    Public Function Traducir(ByVal id As Integer) As String
        Return String.Empty
    End Function

    Public Function nParamGnral(ByVal id As Integer) As Integer
        Return 0
    End Function

    Public Function ConstanteStr(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Module
