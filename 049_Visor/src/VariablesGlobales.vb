''' <summary>
''' Los valores globales que frmPrincipal pasa a ConexionBD.Update_BD_Local y al visor de prueba:
''' sin migración a las tiendas, sin incidencia, sin empleado autor (los valores por omisión de
''' Update_BD_Local: 0 es False), y la segunda línea de la prueba del visor: la velocidad a la que utVisor
''' envía y la duración del texto, que queda fijo hasta el siguiente.
''' </summary>
Module VariablesGlobales
    Public Const NumGrab As Integer = 0
    Public Const NumSinMens As Integer = 0
    Public Const GlobalVigiaConexio As Long = -1
    Public Const VelEnvio As String = "9600 bps"
    Public Const DuracionTexto As String = "Fijo"
End Module
