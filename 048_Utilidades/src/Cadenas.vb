' The date formats of Utilidades.Cadenas that 033's Listados_Estadisticas reads (007 imports the class too), which no
' file holds: the other listings' own formats (yyyyMMdd, and MM/dd/yyyy for Access date literals).
Namespace Global.Utilidades
    Public NotInheritable Class Cadenas
        Public Const formaFecha As String = "yyyyMMdd"
        Public Const formaFechaAccess As String = "MM/dd/yyyy"
    End Class
End Namespace
