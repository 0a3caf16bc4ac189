' Stand-in for Ticket (see Caja.vb): the invoice and credit-note prints and the receipt printer that 009's customer
' history (frmHistorial), 010's debt payment and 004's voucher refund ask for. Like the invoice printer, the receipt printer draws nothing: it keeps each job
' (kind, number, printer) in Impresos, where a test can read them.
Imports Utilidades

Namespace Ticket
    Partial Public Class ImprimirFactura
        Public Sub CrearFactura(numFactura As Long)
            Impresos.Add("Factura" & vbTab & numFactura)
        End Sub

        Public Sub CrearAbonoModificacion(numAbono As Long, campo As String)
            Impresos.Add("Abono" & vbTab & numAbono & vbTab & campo)
        End Sub
    End Class

    Partial Public Class Imprimir
        Public Shared ReadOnly Impresos As New List(Of String)

        Public Sub New(bd As ConexionBD, puesto As String, decimales As Integer)
        End Sub

        Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numero As Long, cabecera As String, pie As String, secuenciaCorte As String, puerto As String, abrirCajon As Boolean, copia As Boolean, regalo As Boolean)
            Impresos.Add("Ticket" & vbTab & numero & vbTab & impresora)
        End Sub

        Public Sub ImprimirBoleta(impresora As String, numCaracteres As Integer, numero As Long, cabecera As String, pie As String, secuenciaCorte As String, puerto As String)
            Impresos.Add("Boleta" & vbTab & numero & vbTab & impresora)
        End Sub

        Public Sub ImprimirTicketCobroDeuda(impresora As String, texto As String, cliente As Long, deuda As Double, pagado As String,
                                            importePagado As String, pendiente As String, moneda As String, simbolo As String)
            Impresos.Add(String.Join(vbTab, {impresora, texto, CStr(cliente), CStr(deuda), pagado, importePagado, pendiente, moneda, simbolo}))
        End Sub

        Public Sub ImprimirTarjetaRegalo(impresora As String, numCaracteres As Integer, numero As Integer, secuenciaCorte As String, puerto As String)
            Impresos.Add("TarjetaRegalo" & vbTab & numero & vbTab & impresora)
        End Sub
    End Class
End Namespace
