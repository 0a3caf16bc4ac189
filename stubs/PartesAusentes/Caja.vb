' Stand-in for what the till (007) opens in parts that are not in this repository: Ticket's printing of invoices,
' estimates and tickets, its voucher, gift-card, gift-ticket and reprint screens and the coin drawer; the pet
' sheet (Mascotas), the clinical history (HistorialClinico) and the agenda (frm_Citas, frm_General). The screens are
' plain empty windows; the printer keeps what it was asked to print in Impresos, and the drawer each opening in
' Aperturas, where a test can read them.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports Utilidades

Namespace Ticket
    ''' <summary>The invoice, estimate and ticket printer: it keeps each job (kind, sale number, file).</summary>
    Public Class ImprimirFactura
        Public Shared ReadOnly Impresos As New List(Of String)
        Private ReadOnly _ruta As String

        Public Sub New(conexion As OleDbConnection, conexion2 As OleDbConnection, posicion As Point, tamaño As Size, colores As Colorear, redimensionar As Redimensionar, idioma As String, ruta As String)
            _ruta = ruta
        End Sub

        Public Sub CrearPresupuesto(numVenta As Long)
            Impresos.Add("Presupuesto" & vbTab & numVenta)
        End Sub

        ''' <summary>Keeps the ticket and, when a file was named, leaves an empty file there (the layout is not here).</summary>
        Public Sub CrearTicket(numVenta As Long)
            Impresos.Add("Ticket" & vbTab & numVenta & vbTab & _ruta)
            If _ruta <> "" Then IO.File.WriteAllBytes(_ruta, New Byte() {})
        End Sub
    End Class

    ''' <summary>The coin drawer: it keeps each opening (drawer, expected balance and the five coin counts).</summary>
    Public Class CajonMonedas
        Public Shared ReadOnly Aperturas As New List(Of String())

        Public Sub Abrir(cajetin As Object, saldoPrevisto As String, importe0 As String, importe1 As String, importe2 As String, importe5 As String, importe10 As String)
            Aperturas.Add({CStr(cajetin), saldoPrevisto, importe0, importe1, importe2, importe5, importe10})
        End Sub
    End Class

    Public Class frmValesDescuento
        Inherits PantallaAusente
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, posicion As Point, tamañoVentana As Size)
        End Sub
    End Class

    Public Class frmTarjetasRegalo
        Inherits PantallaAusente
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, posicion As Point, tamañoVentana As Size)
        End Sub
    End Class

    Public Class frmTicketRegalo
        Inherits PantallaAusente
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamañoVentana As Size, posicion As Point, idioma As String, numVenta As Long, desdeCaja As Boolean, imprimir As Boolean)
        End Sub
    End Class

    Public Class frmReimpresion
        Inherits PantallaAusente
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String)
        End Sub
    End Class
End Namespace

Namespace Mascotas
    Public Class frm_Principal
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String, cliente As Long, empleado As Long) As frm_Principal
            Return New frm_Principal()
        End Function
    End Class
End Namespace

Namespace HistorialClinico
    Public Class frmPrincipal
        Inherits PantallaAusente
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String, codigo As Long) As frmPrincipal
            Return New frmPrincipal()
        End Function
    End Class
End Namespace

Public Class frm_Citas
    Inherits PantallaAusente
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frm_Citas
        Return New frm_Citas()
    End Function
End Class

Public Class frm_General
    Inherits PantallaAusente
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frm_General
        Return New frm_General()
    End Function
End Class
