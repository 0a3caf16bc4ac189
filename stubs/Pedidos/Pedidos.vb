' Stand-in for the orders module (Pedidos: orders and goods-in against an order), which is not in this repository.
' Its two screens are empty forms opened the way 047_Stock opens them; nothing is read or saved.
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class frmPrincipal
    Inherits Form
    Private Shared _instance As frmPrincipal

    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String) As frmPrincipal
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmPrincipal With {.Name = "frmPrincipal"}
            Return _instance
        End Get
    End Property
End Class

Public Class frmEntradaPedido
    Inherits Form
    Private Shared _instance As frmEntradaPedido

    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String) As frmEntradaPedido
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmEntradaPedido With {.Name = "frmEntradaPedido"}
            Return _instance
        End Get
    End Property
End Class
