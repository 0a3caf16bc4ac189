' Reads two database names from the first row of a query against an OLE DB database whose
' connection string embeds the application's startup folder, and returns them through the ByRef
' parameters.
Imports Configuracion
Imports Utilidades.Cadenas
Imports System.Data.OleDb
Imports Utilidades
Imports Configuracion.ClasesAuxiliares

Namespace Global.Helpers
Module ConnectionSettingsLoader

    Public Sub LoadConnectionSettings(ByRef bbdd As String, ByRef bbdd_Importaciones As String)
        ' Cleared first, so callers receive empty strings when the query yields no row.
        bbdd = ""
        bbdd_Importaciones = ""

        Dim CadenaConexionAccess = cte(Cte.PROV_JET_OLEDB) & Application.StartupPath & cte(Cte.FINPROVEEDOR_CONTRASENA_CADENACONEXION)
        Dim Conect As New System.Data.OleDb.OleDbConnection(CadenaConexionAccess)
        Dim dtr As DataTableReader = Nothing
        Try
            Conect.Open()
            Dim cn As New Utilidades.ConexionBD(Conect)
            dtr = cn.ConsultaBD_DataTableReader(cte(Cte.SELECT_BBDD_RAPIDO))
            ' Only the first row is used; any later rows are ignored.
            If dtr.Read Then
                bbdd = CStr(dtr("BD_Facturarapido_e"))
                bbdd_Importaciones = CStr(dtr("BD_Facturarapido_e_Importaciones"))
            End If
        Finally
            ' The reader and then the connection are closed even when opening or querying fails,
            ' and the exception still reaches the caller.
            If dtr IsNot Nothing Then dtr.Close()
            Conect.Close()
        End Try

    End Sub


End Module
End Namespace
