' Stand-in for FacturacionElectronicaPV (see FacturacionElectronicaPV.vb): the rectifying invoices that the till's
' options (007 frmOpcionesCaja: modify or refund a closed sale) send when TicketBAI or VeriFactu is on. There is no
' service here: each header and each detail that would be sent is kept in Rectificativas, and the credit-note numbers
' follow the headers kept.
Partial Public Class FuncionesModificacionFacturas
    Public Shared ReadOnly Rectificativas As New List(Of Object())

    Public Shared Function ObtenerNumAbonoTpv(bd As ConexionNet) As Long
        Return Rectificativas.Where(Function(r) CStr(r(0)) = "Cabecera").Count() + 1
    End Function

    Public Shared Sub GrabarCabecera_Rectificativa_tpv(bd As ConexionNet, identificador As String, numAbono As Long, numVenta As Long, formaPago As Integer, entregaTarjeta As Double, numFacturaAbono As Long, esBoleta As Boolean, total As Boolean)
        Rectificativas.Add(New Object() {"Cabecera", numAbono, numVenta, formaPago, entregaTarjeta, numFacturaAbono, esBoleta, total})
    End Sub

    Public Shared Sub GrabarDetalle_Rectificativa_tpv(bd As ConexionNet, numAbono As Long, numFactura As Long, numFacturaReal As Long, esBoleta As Boolean, linea As Integer, total As Boolean)
        Rectificativas.Add(New Object() {"Detalle", numAbono, numFactura, numFacturaReal, esBoleta, linea, total})
    End Sub
End Class
