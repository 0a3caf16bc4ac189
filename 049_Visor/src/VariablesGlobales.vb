''' <summary>
''' Los valores globales que frmPrincipal pasa a ConexionBD.Update_BD_Local y al visor de prueba:
''' sin migración a las tiendas, sin incidencia, sin empleado autor (los valores por omisión de
''' Update_BD_Local), y la segunda línea del visor en blanco.
''' </summary>
Module VariablesGlobales
    Public Const NumGrab As Integer = 0
    Public Const NumSinMens As Integer = 0
    Public Const GlobalVigiaConexio As Long = -1
    Public Const VelEnvio As String = ""
    Public Const DuracionTexto As String = ""
End Module
