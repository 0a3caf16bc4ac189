' Stand-in for the two classes of part 033 (Listados_Caja_Ventas_Tpv) that this part calls, until 033 builds:
' they read the listings of the database from before the migration. Here no such database is found, so
' continuar stays False (as 033 leaves it when the old file is missing) and the callers skip them.
' When 033 builds, drop this file and reference 033_ListadosCajaVentasTpv/src/ListadosCajaVentasTpv.vbproj.
Imports System.Data.OleDb

Namespace Global.Listados_Caja_Ventas_Tpv

    Public Class Listados_Estadisticas
        Public Property continuar As Boolean = False

        Public Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean, _Desde As Date, _Hasta As Date, Optional _List_Completo As Boolean = False, Optional _tiendaSel As String = "", Optional _CodProv As Integer = -1)
        End Sub

        Public Sub CrearListadoDescuentosRealizados()
        End Sub
        Public Sub CrearListadoGastos()
        End Sub
        Public Sub CrearListadoOcupacionXHoras()
        End Sub
        Public Sub CrearListadoClientesPerdidos()
        End Sub
        Public Sub CrearListadoRankingFacturacion()
        End Sub
        Public Sub CrearListadoVentasXSecciones()
        End Sub
        Public Sub CrearListadoBeneficios()
        End Sub
    End Class

    Public Class Listados_Stock
        Public Property continuar As Boolean = False

        Public Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean, _Desde As Date, _Hasta As Date, _tipoMov As String)
        End Sub

        Public Sub CrearListadoStock()
        End Sub
    End Class

End Namespace
