' Los encargos (pedidos de un cliente que se recogen en una tienda), que la anulación de una línea de venta
' restaura. El módulo de encargos no está en este repositorio: la clase guarda los datos del cliente que se le
' cargan; cómo van escritos (y así la tienda y el número del encargo) no está aquí, y esos campos quedan vacíos.
Public Class Encargo
    Public Enum tipo
        encargo2
    End Enum

    Public Enum Tiendas
        RIOJA
    End Enum

    ''' <summary>Los nombres de las tiendas (no están en este repositorio).</summary>
    Public Shared ReadOnly nomTdas As String() = {String.Empty}

    Public ReadOnly TipoEncargo As tipo
    Public DatosCliente As String = ""
    Public nombreTienda As String = ""
    Public Id As Long

    Public Sub New(tipoEncargo As tipo)
        TipoEncargo = tipoEncargo
    End Sub

    Public Sub cargar_DatosCliente(datos As String)
        DatosCliente = datos
    End Sub
End Class

' Los códigos de incidencia de la anulación de productos de ventas cerradas (no están en este repositorio).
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
