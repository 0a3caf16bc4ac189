' Los miembros de Constantes que lee la caja (007): los que dicen su valor en el nombre (Cero, Uno, CeroMenosUno,
' True, False, Null), los tipos de artículo de una línea, el modo de ventas básicas, si al redimensionar cambian
' también las fuentes, y los modos de venta (AppGlobals.SaleMode) que pone un ingreso de dinero depósito.
Partial Public NotInheritable Class Constantes
    Public Const Cero As Integer = 0
    Public Const Uno As Integer = 1
    Public Const CeroMenosUno As Integer = -1
    Public Const [True] As Boolean = True
    Public Const [False] As Boolean = False
    Public Const Null As String = "Null"
    Public Const PRODUCTO As String = "Producto"
    Public Const SERVICIO As String = "Servicio"
    Public Const CURSO As String = "Curso"
    Public Const PENSION As String = "Pension"
    Public Const K_NOMBRE_OPERACION_VENTAS_BASICAS As String = "VentasBasicas"
    Public Const K_REDIMENCIONAR_ACTIVADO As Boolean = True
    Public Const Gastos_fijos As String = "Gastos fijos"
    Public Const Ventas_Propias As String = "Ventas propias"
End Class

''' <summary>Identificadores nuevos.</summary>
Public Module Identificadores
    ''' <summary>Un GUID nuevo, en texto.</summary>
    Public Function CrearGUID() As String
        Return Guid.NewGuid().ToString()
    End Function
End Module
