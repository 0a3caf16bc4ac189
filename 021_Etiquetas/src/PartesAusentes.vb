' Stand-in for the screens of parts that are not in this repository, opened from the sheet-label designer:
' SMS and HistorialClinico. Each is a plain empty window opened the way the caller opens it; nothing is read or saved.
Imports System.Data.OleDb

Namespace SMS
    Public Class frmPrincipal
        Inherits Form
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String, codigo As Integer, texto As String) As frmPrincipal
            Return New frmPrincipal()
        End Function
    End Class
End Namespace

Namespace HistorialClinico
    Public Class frmPrincipal
        Inherits Form
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String, registros As Integer) As frmPrincipal
            Return New frmPrincipal()
        End Function
    End Class
End Namespace
