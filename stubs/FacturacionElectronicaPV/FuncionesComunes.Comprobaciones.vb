' Lo que la caja (007) pide a la librería de facturación electrónica: los datos de TicketBAI y VeriFactu que
' carga al abrir, los envíos pendientes y las comprobaciones del impuesto de una línea. El certificado y los
' datos fiscales los da de alta la hacienda foral, que aquí no hay: quedan vacíos, no hay envíos pendientes
' (esta librería no envía nada) y, sin las reglas de la hacienda, cada comprobación pasa.
Partial Public Class FuncionesComunes
    Public Shared claveCertificadoTicketbai As String = ""
    Public Shared NombrecertificadoTicketbai As String = ""

    Public Shared Sub CargarDatosTicketBai(bd As ConexionNet)
    End Sub

    Public Shared Sub CargarDatosVeriFactu(bd As ConexionNet)
    End Sub

    Public Shared Function EnviosPendientesTicketBai(bd As ConexionNet) As Boolean
        Return False
    End Function

    Public Shared Function EnviosPendientesVeriFactu(bd As ConexionNet) As Boolean
        Return False
    End Function

    Public Shared Function ComprobarLetraNifTicketBaiTPV(bd As ConexionNet, numVenta As Long) As Boolean
        Return True
    End Function

    Public Shared Function ComprobarImpuestoTB(impuesto As Double) As Boolean
        Return True
    End Function

    Public Shared Function ComprobarImpuesto(bd As ConexionNet, impuesto As Double, igic As Double) As Boolean
        Return True
    End Function

    Public Shared Function TieneActivadoConsentimientoVeriFactu(bd As ConexionNet) As Boolean
        Return True
    End Function
End Class
