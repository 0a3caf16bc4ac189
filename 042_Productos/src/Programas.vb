' Los códigos de programa del TPV y del bar con los que CargarDatosMigracion reconoce DatosPrincipales.Tipo_Programa
' (el del TPV, "TPV", es el que compara 026). Sus clases no están en este repositorio.
Friend NotInheritable Class PrincipalTPV
    Public Const CODPROGRAMA As String = "TPV"
End Class

Friend NotInheritable Class PrincipalBar
    Public Const CODPROGRAMA As String = "BAR"
End Class
