''' <summary>
''' El estado del programa que las clases de facturación leen por el nombre de su ventana principal: la base de
''' datos abierta (BD y su conexión) y el tipo de programa. Lo llena el arranque (Inicio.Programa) al abrir la base.
''' </summary>
Public Module MDIPrincipal
    Public BD As Utilidades.ConexionBD
    Public Conexion As OleDb.OleDbConnection
    Public gtipoPrograma As String = ""
End Module
