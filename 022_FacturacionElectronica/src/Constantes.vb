''' <summary>Los nombres del encabezado del tiquete (TiqueteElectronicoCR).</summary>
Public Class Ambientes
    Public Class CR
        Public Const ENCABEZADO_TIQUETE_XSD As String = "TiqueteElectronico"
        Public Const XSDI_ENCABEZADO As String = "xmlns:xsi"
        Public Const XSDI As String = "http://www.w3.org/2001/XMLSchema-instance"
        Public Const XSD_ENCABEZADO As String = "xmlns:xsd"
        Public Const XMLNS_ENCABEZADO As String = "xmlns"
        Public Const CLAVE As String = "Clave"
    End Class
End Class

''' <summary>Los espacios de nombres del tiquete EC: el de la factura electrónica que usa FacturaElectronicaCR y el de XSI.</summary>
Public Class NombresEstaticos
    Public Const FE2 As String = "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica"
    Public Const XSI2 As String = "http://www.w3.org/2001/XMLSchema-instance"
End Class

''' <summary>Las tablas donde se anota la respuesta de la hacienda.</summary>
Public Class TablasFacturacion
    Public Const EncabezadoNotasCR As String = "EncabezadoNotasCR"
End Class
