' The date formats of Utilidades.Cadenas that Listados_Estadisticas reads, which no file holds: the other
' listings' own formats (yyyyMMdd, and MM/dd/yyyy for Access date literals).
Namespace Global.Utilidades
    Friend NotInheritable Class Cadenas
        Public Const formaFecha As String = "yyyyMMdd"
        Public Const formaFechaAccess As String = "MM/dd/yyyy"
    End Class
End Namespace
