' Lo que las opciones de la caja (frmOpcionesCaja) leen de la venta cerrada elegida: si es una boleta.
Partial Public Class frmSeleccionVentasCerradas
    Public ReadOnly Property esBoleta As Boolean
        Get
            Return tipoVenta = "Boleta"
        End Get
    End Property
End Class
