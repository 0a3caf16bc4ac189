' Las clases de la librería .NET de utilidades que nombran estos archivos (UtilidadesNet) son las de 048 con otro
' nombre: cada una es la de 048 (conexión, colores, tamaños, idiomas, licencia y comprobaciones de texto).
Imports System.Data.OleDb

Namespace Global.UtilidadesNet
    Public Class ConexionNet
        Inherits Utilidades.ConexionBD
        Public Sub New(conexion As OleDbConnection)
            MyBase.New(conexion)
        End Sub

        ''' <summary>La de 048 (pide el tipo de programa y abre su base), como ConexionNet.</summary>
        Public Shared Shadows Function AbrirConexion() As ConexionNet
            Dim abierta = Utilidades.ConexionBD.AbrirConexion()
            Return If(abierta Is Nothing, Nothing, New ConexionNet(abierta._conexion))
        End Function

        ''' <summary>Si la tabla tiene alguna fila con el campo de fecha entre desde y hasta.</summary>
        Public Function hayDatos(conexion As OleDbConnection, tabla As String, campoFecha As String, desde As Date, hasta As Date) As Boolean
            Using cmd As New OleDbCommand("Select count(*) from " & tabla & " where " & campoFecha & " between ? and ?", conexion)
                cmd.Parameters.AddWithValue("?", desde)
                cmd.Parameters.AddWithValue("?", hasta)
                Return CInt(cmd.ExecuteScalar()) > 0
            End Using
        End Function
    End Class

    Public Class ColorearNet
        Inherits Utilidades.Colorear
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, llamador As String)
            MyBase.New(conexion, disco, proc, llamador)
        End Sub
    End Class

    Public Class RedimensionarNet
        Inherits Utilidades.Redimensionar
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String)
            MyBase.New(conexion, disco, proc)
        End Sub
    End Class

    Public Class IdiomasNet
        Inherits Utilidades.Idiomas
    End Class

    Public Class Utilidades1Net
        Inherits Utilidades.Utilidades1
        Public Sub New(bd As Utilidades.ConexionBD, disco As String, proc As String, tipo As String, ruta As String)
            MyBase.New(bd, disco, proc, tipo, ruta)
        End Sub
    End Class

    Public Class ComprobacionesNet
        Inherits Utilidades.Comprobaciones
    End Class
End Namespace
