' Stand-in (see Listados_Principal.vb): the listings screen that 004's voucher menus open in 031, which that part
' does not hold under this name and which is not in the build: an empty single-instance window.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Utilidades

Public Class frmOpcionesListado
    Inherits Form
    Private Shared _instance As frmOpcionesListado

    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmOpcionesListado
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmOpcionesListado With {.Name = "frmOpcionesListado"}
            Return _instance
        End Get
    End Property
End Class
