' Stand-in for screens of parts of the program that are not in this repository: Ticket (printers, ticket
' layout, cash-drawer box), Incidencias, Facturas, PermisosUsuarios and CodigoQR.
' Each screen is a plain empty window, opened the way the callers open it; nothing is read or saved.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Utilidades

Public MustInherit Class PantallaAusente
    Inherits Form
End Class

Namespace Ticket
    Public Class frmAltaImpresoras
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmAltaImpresoras
            Return New frmAltaImpresoras()
        End Function
    End Class

    Public Class frm_ConfCajetin
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frm_ConfCajetin
            Return New frm_ConfCajetin()
        End Function
    End Class

    Public Class frmSelDisTicket
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmSelDisTicket
            Return New frmSelDisTicket()
        End Function
    End Class
End Namespace

Namespace Incidencias
    Public Class frm_Incidencias
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frm_Incidencias
            Return New frm_Incidencias()
        End Function
    End Class
End Namespace

Namespace Facturas
    Public Class frm_Facturas
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frm_Facturas
            Return New frm_Facturas()
        End Function
    End Class

    Public Class frm_RegistroFacturas
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frm_RegistroFacturas
            Return New frm_RegistroFacturas()
        End Function
    End Class
End Namespace

Namespace PermisosUsuarios
    Public Class frmPrincipal
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmPrincipal
            Return New frmPrincipal()
        End Function
    End Class

    Public Class frmPermisosAutocobro
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmPermisosAutocobro
            Return New frmPermisosAutocobro()
        End Function
    End Class
End Namespace

Namespace CodigoQR
    Public Class frmPrincipal
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, idioma As String) As frmPrincipal
            Return New frmPrincipal()
        End Function
    End Class
End Namespace
