' Los miembros de Constantes que lee la caja (007). Los que dicen su valor en el nombre lo tienen (Cero, Uno,
' CeroMenosUno, True, False, Null); los demás no están en este repositorio y valen String.Empty.
Partial Public NotInheritable Class Constantes
    Public Const Cero As Integer = 0
    Public Const Uno As Integer = 1
    Public Const CeroMenosUno As Integer = -1
    Public Const [True] As Boolean = True
    Public Const [False] As Boolean = False
    Public Const Null As String = "Null"
    Public Const PRODUCTO As String = ""
    Public Const SERVICIO As String = ""
    Public Const CURSO As String = ""
    Public Const PENSION As String = ""
    Public Const K_NOMBRE_OPERACION_VENTAS_BASICAS As String = ""
    Public Const K_REDIMENCIONAR_ACTIVADO As Boolean = False
    Public Const Gastos_fijos As String = ""
    Public Const Ventas_Propias As String = ""
End Class

''' <summary>Identificadores nuevos.</summary>
Public Module Identificadores
    ''' <summary>Un GUID nuevo, en texto.</summary>
    Public Function CrearGUID() As String
        Return Guid.NewGuid().ToString()
    End Function
End Module
