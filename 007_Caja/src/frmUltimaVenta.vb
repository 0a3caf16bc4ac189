''' <summary>La ventana de la última venta que frm_Caja guarda en _lastSaleForm.</summary>
Public Class frmUltimaVenta
    Inherits System.Windows.Forms.Form
End Class
