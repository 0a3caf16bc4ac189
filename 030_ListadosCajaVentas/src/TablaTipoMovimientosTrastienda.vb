' Tipos de documento de LPC_Cabecera_Ventas.VEN_TipoDoc que usan los listados de caja. Sus valores no están en este
' repositorio: cada uno devuelve 0.
Friend Class TablaTipoMovimientosTrastienda
    Friend Shared ReadOnly Property TipoDocVentaTicket As Integer = 0
    Friend Shared ReadOnly Property TipoDocImpresionCopiaTicket As Integer = 0
    Friend Shared ReadOnly Property TipoDocVentaFactura As Integer = 0
    Friend Shared ReadOnly Property TipoDocVale As Integer = 0
    Friend Shared ReadOnly Property TipoDocDeuda As Integer = 0
    Friend Shared ReadOnly Property TipoDocCobroVentaTRegalo As Integer = 0
    Friend Shared ReadOnly Property TipoDocCobroVenta As Integer = 0
End Class
