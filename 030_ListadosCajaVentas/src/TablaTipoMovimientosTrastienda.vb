' Tipos de documento de LPC_Cabecera_Ventas.VEN_TipoDoc que usan los listados de caja: un código distinto por tipo.
Friend Class TablaTipoMovimientosTrastienda
    Friend Shared ReadOnly Property TipoDocVentaTicket As Integer = 1
    Friend Shared ReadOnly Property TipoDocImpresionCopiaTicket As Integer = 2
    Friend Shared ReadOnly Property TipoDocVentaFactura As Integer = 3
    Friend Shared ReadOnly Property TipoDocVale As Integer = 4
    Friend Shared ReadOnly Property TipoDocDeuda As Integer = 5
    Friend Shared ReadOnly Property TipoDocCobroVentaTRegalo As Integer = 6
    Friend Shared ReadOnly Property TipoDocCobroVenta As Integer = 7
End Class
