' Stand-in: 030's Listados_Ventas, which stays out of 030's build (it needs part 033's listings and many hidden
' values). frmPrincipal only declares a field of this type and never creates it.
Namespace Global.Listados_Caja_Ventas
    Public Class Listados_Ventas
    End Class
End Namespace
