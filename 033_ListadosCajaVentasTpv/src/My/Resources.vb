' The strings of the missing Resources.resx that Listados_Caja.6.vb reads (SQL fragments and separators of the
' closing ticket). Their values are not in this repository: every one answers String.Empty.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property CJcaja As String = String.Empty
        Friend ReadOnly Property Formatos_barra As String = String.Empty
        Friend ReadOnly Property Formatos_comillast_Sql As String = String.Empty
        Friend ReadOnly Property Formatos_media_Sql As String = String.Empty
        Friend ReadOnly Property Listado_Caja_Gastos As String = String.Empty
        Friend ReadOnly Property Listado_Caja_Inicial As String = String.Empty
        Friend ReadOnly Property Listado_Caja_Retiradas As String = String.Empty
        Friend ReadOnly Property Listado_Caja_Selecciontienda As String = String.Empty
        Friend ReadOnly Property Listado_Caja_Ventas_Totales As String = String.Empty
        Friend ReadOnly Property Listado_Caja_gastos_And As String = String.Empty
        Friend ReadOnly Property Listado_Caja_ventas_dependienta As String = String.Empty
        Friend ReadOnly Property Listado_Caja_ventas_dependienta_interior As String = String.Empty
        Friend ReadOnly Property Listado_Caja_ventas_terminal As String = String.Empty
        Friend ReadOnly Property Listado_Caja_ventas_totales_And As String = String.Empty
        Friend ReadOnly Property Ventas_Listadovale1 As String = String.Empty
        Friend ReadOnly Property Ventas_Listadovalores As String = String.Empty
        Friend ReadOnly Property Ventas__Agrupar_Facturas__Num_ToString As String = String.Empty
        Friend ReadOnly Property Ventas__Agrupar_Facturas__ToString As String = String.Empty
        Friend ReadOnly Property Ventas__Devuelto_Listado As String = String.Empty
    End Module
End Namespace
