''' <summary>
''' Los bonos del cliente, que el historial abre con su botón de bonos. La pantalla de bonos no está en este
''' repositorio: la ventana se abre vacía, con el título.
''' </summary>
Public Class frmBonos
    Inherits System.Windows.Forms.Form

    Public Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String, tienda As String, migracion As Boolean, codEmpleado As Long, codCliente As Long, modulo As String)
        Text = "Bonos del cliente " & codCliente
        Size = New Size(800, 600)
    End Sub

End Class
