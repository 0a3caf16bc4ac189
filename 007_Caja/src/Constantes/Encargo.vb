' Los encargos (pedidos de un cliente que se recogen en una tienda), que la anulación de una línea de venta
' restaura. Los datos del encargo de una línea (Facturas_Clientes_Temp.strDatosClienteEncargo) llevan su número y
' su tienda delante, separados como los textos de la venta (ConstSQL.txtPalo).
Public Class Encargo
    Public Enum tipo
        encargo2
    End Enum

    Public Enum Tiendas
        RIOJA
    End Enum

    ''' <summary>Los nombres de las tiendas, en el orden de Tiendas.</summary>
    Public Shared ReadOnly nomTdas As String() = {ConstSQL.cTiendaRioja}

    Public ReadOnly TipoEncargo As tipo
    Public DatosCliente As String
    Public nombreTienda As String
    Public Id As Long

    Public Sub New(tipoEncargo As tipo)
        TipoEncargo = tipoEncargo
    End Sub

    Public Sub cargar_DatosCliente(datos As String)
        DatosCliente = datos
        Dim partes As String() = Split(datos, ConstSQL.txtPalo)
        Id = CLng(Val(partes(0)))
        nombreTienda = If(partes.Length > 1, partes(1), "")
    End Sub
End Class

' Los códigos de incidencia de la anulación de productos de ventas cerradas.
Public Class ManejoProductos
    Public Enum Incidencia
        Ventas_cerradas_venta
        Ventas_cerradas_producto
    End Enum
End Class

''' <summary>Una línea de una cuenta: el número del artículo y su cantidad.</summary>
Public Class CuentaViewModel
    Public Property NumItem As Long
    Public Property Cantidad As Double
End Class
