' Stand-in for FacturacionElectronicaPV (see FacturacionElectronicaPV.vb): what the voucher screens (004) call when a
' voucher is refunded (corrective invoice) or cancelled (cancelled invoice). No invoice is sent here: e-invoicing and
' VeriFactu are off until a caller sets them, no electronic number exists, and each corrective header, detail and
' number, each cancellation and each send is kept (Rectificativas, Anulaciones, Envios) where a test can read it.
Partial Public Class FuncionesComunes
    Public Shared facturacionElectronica As Boolean = False
    Public Shared verifactu_activo As Boolean = False
    Public Shared claveCertificadoVeriFactu As String = ""
    Public Shared NombrecertificadoVeriFactu As String = ""
    Public Shared ReadOnly Anulaciones As New List(Of Long)

    ' The service's permissions: no rules here, so each is granted.
    Public Shared Function TienePermisoTicketBai() As Boolean
        Return True
    End Function

    Public Shared Function TienePermisoVeriFactu() As Boolean
        Return True
    End Function

    ' No invoice was sent, so none has an electronic number.
    Public Shared Function ExisteNumfacturaElectronica(bd As ConexionNet, numFactura As Long, esBoleta As Boolean) As Boolean
        Return False
    End Function

    Public Shared Sub GuardarAnulacionFacturaElectronica(bd As ConexionNet, numFactura As Long)
        Anulaciones.Add(numFactura)
    End Sub
End Class

Partial Public Class FuncionesModificacionFacturas
    ' The next consecutive invoice and corrective numbers follow what was kept.
    Public Shared Function ObtenerNumFacConsecutivo(bd As ConexionNet) As Long
        Return FuncionesComunes.Anulaciones.Count + Rectificativas.Count + 1
    End Function

    Public Shared Function ObtenerNumFactRetificativa(bd As ConexionNet, serieRectificativa As Boolean) As Long
        Return Rectificativas.Where(Function(r) CStr(r(0)) = "CabeceraBono").Count() + 1
    End Function

    Public Shared Sub GrabarCabecera_Rectificativa_bono_tpv(bd As ConexionNet, numAbono As Long, numFactura As Long)
        Rectificativas.Add(New Object() {"CabeceraBono", numAbono, numFactura})
    End Sub

    Public Shared Sub GrabarDetalle_Rectificativa_bono_tpv(bd As ConexionNet, numAbono As Long, numFactura As Long)
        Rectificativas.Add(New Object() {"DetalleBono", numAbono, numFactura})
    End Sub

    Public Shared Sub ActualizarNumFacturaRectificativa(bd As ConexionNet, numRectificativa As Long, serieRectificativa As Boolean)
        Rectificativas.Add(New Object() {"Numero", numRectificativa, serieRectificativa})
    End Sub
End Class

''' <summary>The corrective invoice (TicketBAI) of a refund: sending it keeps it in Envios.</summary>
Public Class AbonoFacturaPV_T
    Public Shared ReadOnly Envios As New List(Of Object())
    Private ReadOnly _datos As Object()

    Public Sub New(bd As ConexionNet, numRectificativa As Long, serie As String, tipo As Integer, numFactura As Long, base As String, impuesto As String,
                   nif As String, nombre As String, terminal As Integer, activado As Integer, imprimir As Boolean)
        _datos = New Object() {Me.GetType().Name, numRectificativa, numFactura, nif, nombre, imprimir}
    End Sub

    Public Sub Enviar()
        Envios.Add(_datos)
    End Sub
End Class

''' <summary>The same corrective invoice for VeriFactu.</summary>
Public Class AbonoFacturaVF_T
    Inherits AbonoFacturaPV_T

    Public Sub New(bd As ConexionNet, numRectificativa As Long, serie As String, tipo As Integer, numFactura As Long, base As String, impuesto As String,
                   nif As String, nombre As String, terminal As Integer, activado As Boolean, imprimir As Boolean)
        MyBase.New(bd, numRectificativa, serie, tipo, numFactura, base, impuesto, nif, nombre, terminal, CInt(activado), imprimir)
    End Sub
End Class

''' <summary>The cancellation of an invoice (TicketBAI): sending it keeps it in AbonoFacturaPV_T.Envios.</summary>
Public Class AnulacionFacturaPV_T
    Private ReadOnly _numFactura As String

    Public Sub New(bd As ConexionNet, numFactura As String, enviar As Boolean)
        _numFactura = numFactura
    End Sub

    Public Sub Enviar()
        AbonoFacturaPV_T.Envios.Add(New Object() {Me.GetType().Name, _numFactura})
    End Sub
End Class
