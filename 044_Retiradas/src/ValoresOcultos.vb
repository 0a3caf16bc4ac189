' Lookup classes of the hidden strings and numbers of this part (msgsConsulta, Traducir, nParamGnral, ConstanteStr):
' their values are not in this repository, every one answers the empty value of its type. The named values beside
' them get theirs: the two printer classes ObtenerEfectivo tells apart, the key of the exclamation mark, zero.
Namespace TPV
    Public NotInheritable Class textos
        Public Shared Function msgsConsulta(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Public NotInheritable Class clases
        Public Const clase1 As String = "TERMICA"
        Public Const clase2 As String = "MATRICIAL"
    End Class

    Public NotInheritable Class constantes
        ' The key ConstanteStr reads the mark by: its character code.
        Public Const simbolo_admiracion As Integer = 33
    End Class

    Public NotInheritable Class reglasPrograma
        ' Says its value.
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
