' Stand-in for Ticket (see Caja.vb): what 031's reprint screen (ReimpresionTicket, which names it DisenoTicket) asks
' of the ticket and invoice printers. Nothing is drawn: each job is kept in Impresos, where a test can read it.
Imports Utilidades

Namespace Ticket
    Partial Public Class ImprimirFactura
        Public Sub CrearFactura(numFactura As Long, esBoleta As Boolean)
            Impresos.Add("Factura" & vbTab & numFactura)
        End Sub

        Public Sub CrearFacturaA5(numFactura As Long, esBoleta As Boolean)
            Impresos.Add("FacturaA5" & vbTab & numFactura)
        End Sub

        Public Sub CrearFactura10(numFactura As Long, esBoleta As Boolean)
            Impresos.Add("Factura10" & vbTab & numFactura)
        End Sub
    End Class

    Partial Public Class Imprimir
        Public Sub New(bd As ConexionBD, puesto As String, decimales As Integer, numVenta As Long, copias As Integer, abrirCajon As Boolean)
        End Sub
    End Class
End Namespace
