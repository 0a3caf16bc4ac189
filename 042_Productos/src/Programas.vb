' Los códigos de programa del TPV y del bar con los que CargarDatosMigracion reconoce DatosPrincipales.Tipo_Programa.
' Sus clases no están en este repositorio y sus valores se perdieron: quedan vacíos.
Friend NotInheritable Class PrincipalTPV
    Public Const CODPROGRAMA As String = ""
End Class

Friend NotInheritable Class PrincipalBar
    Public Const CODPROGRAMA As String = ""
End Class
