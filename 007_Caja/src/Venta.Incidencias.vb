' When a sale is removed, RegistrarIncidenciasVenta reads it, deletes each account line and then
' the account header through Delete_BD_Local, and logs an incidence for each deletion.
' TieneEsteItemEnVentaCerrada picks a check table from the item type and reports whether a row
' matches the credit note, item number and quantity.
Imports Utilidades
Imports App

Partial Public Class Venta

    Private Sub RegistrarIncidenciasVenta(bd As ConexionBD, NumVenta As Long)
        Dim FormatoPVP As String = clUtilidades.GetFormatoNumero
        ' Prices use the fixed two-decimal format when the connection string contains either text,
        ' and otherwise the format from clUtilidades.
        If LCase(bd._conexion.ConnectionString).Contains("zalravia") Or LCase(bd._conexion.ConnectionString).Contains("rentetor") Then FormatoPVP = "#,##0.00"

        Dim SQL As String = "Select Top 1 * From Venta Where Num = " & NumVenta
        Dim drVenta As DataTableReader = bd.ConsultaBD_DataTableReader(SQL)

        If drVenta.Read Then
            Dim drLineas_Cuenta As DataTableReader = bd.ConsultaBD_DataTableReader("Select * From Linea_Palet_Cuenta Where Num_Palet = " & drVenta.Item("Num_Cuenta"))
            Dim texto As String
            While drLineas_Cuenta.Read
                ' The filter reuses stored values, with the price formatted by FormatoPVP and the
                ' quantity's comma turned into a dot, so 2,5 is written as 2.5 in the SQL.
                texto = "Num_Palet = " & drLineas_Cuenta.Item("Num_Palet") & " And Precio = " & Format(drLineas_Cuenta.Item("Precio"), FormatoPVP) & " And NumVale = " & drLineas_Cuenta.Item("NumVale") & " And Cantidad = " & Replace(CStr(drLineas_Cuenta.Item("Cantidad")), ",", ".")
                bd.Delete_BD_Local("Linea_Palet_Cuenta", AppGlobals.CurrentUser, AppGlobals.InsertFlag, texto)
                bd.GenerarIncidencia("Linea_Palet_Cuenta", texto, "", "", 1, CLng(drLineas_Cuenta.Item("Num")), "IMPORTANTE: Se ha eliminado la venta número " & NumVenta)
            End While
            drLineas_Cuenta.Close()
            ' The header is deleted only after all of its lines have been deleted and logged.
            bd.Delete_BD_Local("Cuenta", AppGlobals.CurrentUser, AppGlobals.InsertFlag, "Num_Palet = " & drVenta.Item("Num_Cuenta"))
            bd.GenerarIncidencia("Cuenta", "Num_Palet = " & drVenta.Item("Num_Cuenta"), "", "", "Venta", CLng(drVenta.Item("Num")), "")
        End If
        drVenta.Close()

    End Sub


    Public Function TieneEsteItemEnVentaCerrada(ByVal bd As ConexionBD, ByVal NumAbono As Long, ByVal item As Object, ByVal tipo_Item As String) As Boolean
        Dim SqlScript, tablaCheckEnVentas As String
        ' This stays empty when tipo_Item matches none of the four cases.
        tablaCheckEnVentas = ""
        Select Case tipo_Item
            Case TipoCuenta.Arreglo.ToString
                tablaCheckEnVentas = "Arreglo_Check"
            Case TipoCuenta.Corte.ToString
                tablaCheckEnVentas = "Corte_Check"
            Case TipoCuenta.Producto.ToString
                tablaCheckEnVentas = "Lin_Pres_Check"
            Case TipoCuenta.Servicio.ToString
                tablaCheckEnVentas = "Servicio_Check"
        End Select

        Dim Datos As CuentaViewModel = item

        TieneEsteItemEnVentaCerrada = False
        SqlScript = "Select top 1 * From " & tablaCheckEnVentas & " Where Num_Palet = " & NumAbono &
            " And NumVale = " & Datos.NumItem & " And Cantidad = " & Datos.Cantidad
        Dim drAux = bd.ConsultaBD_DataTableReader(SqlScript)
        ' A single matching row is enough to return True.
        If drAux.Read Then
            TieneEsteItemEnVentaCerrada = True
        End If
        drAux.Close()
    End Function


End Class
