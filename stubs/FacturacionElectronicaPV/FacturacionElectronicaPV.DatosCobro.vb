' Stand-in for FacturacionElectronicaPV (see FacturacionElectronicaPV.vb): what the till's charge screen (007
' frmCobrar_Estetica) calls. The customer's fiscal data is read from the program's customers table; the service windows
' (incomplete customer, Bono Denda voucher) are plain windows; the ticket printer keeps what it prints.
Imports System.Data.OleDb
Imports System.Drawing

Partial Public Class FuncionesComunes
    ' Fiscal data of a customer for TicketBAI: its tax id is returned, name and address come back by reference. The
    ' customers table holds no postal code or town, so those stay empty.
    Public Shared Function ObtenerDatosTicketBaiClienteXCodigo(bd As ConexionNet, codigo As String, ByRef razonSocial As String, ByRef direccion As String, ByRef codigoPostal As String, ByRef ciudad As String) As String
        Dim identificador As String = ""
        For Each fila As DataRow In bd.Leer("SELECT Ruc, Nombre, Apellido, Direccion FROM CLIENTES WHERE Codigo=" & Val(codigo)).Rows
            identificador = fila("Ruc").ToString()
            razonSocial = Trim(fila("Nombre").ToString() & " " & fila("Apellido").ToString())
            direccion = fila("Direccion").ToString()
        Next
        Return identificador
    End Function

    ' The same data for VeriFactu.
    Public Shared Function ObtenerDatosVeriFactuClienteXCodigo(bd As ConexionNet, codigo As String, ByRef razonSocial As String, ByRef direccion As String, ByRef codigoPostal As String, ByRef ciudad As String) As String
        Return ObtenerDatosTicketBaiClienteXCodigo(bd, codigo, razonSocial, direccion, codigoPostal, ciudad)
    End Function
End Class

' Invoices being modified: the stand-in sends no invoice to the service, so it holds none; the amounts stay as given.
Public Class FuncionesModificacionFacturas
    Public Shared Function ObtenerDatosFactura(bd As ConexionNet, numFactura As Long, ByRef numVentaPOS As Double, importe As Double, esBoleta As Boolean) As Double
        Return importe
    End Function

    Public Shared Function ObtenerDatosFacturaTemp(bd As ConexionNet, numVenta As Long, ByRef numVentaFE As Double, importe As Double, ByRef numVentaFETemp As Double) As Double
        Return importe
    End Function
End Class

Public Class Facturacion_Electronica_Configuracion
    ' Folder, under the program's, where the tickets sent by e-mail are written.
    Public Shared ReadOnly Property Carpeta_Tickets As String = "Tickets"
End Class

Public Class ColorearNet
    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String, formulario As String)
    End Sub
End Class

Public Class RedimensionarNet
    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String)
    End Sub
End Class

' The VeriFactu ticket printer: it draws no layout. Each ticket asked for is kept in Impresos, and when a file is named
' the ticket's number is written to it.
Public Class ImprimirFacturaVF_T
    Public Shared ReadOnly Impresos As New List(Of Long)
    Private ReadOnly _ruta As String

    Public Sub New(conexion As OleDbConnection, conexion2 As OleDbConnection, posicion As Point, tamaño As Size, colorear As ColorearNet, redimensionar As RedimensionarNet, idioma As String, ruta As String)
        _ruta = ruta
    End Sub

    Public Sub CrearTicket(numero As Long)
        Impresos.Add(numero)
        If _ruta <> "" Then
            Dim ruta As String = _ruta.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ruta))
            IO.File.WriteAllText(ruta, "Ticket " & numero)
        End If
    End Sub
End Class

' The customer's fiscal data is incomplete: the service's form to complete it is not here; the window only shows.
Public Class frmAvisoClienteIncompleto
    Inherits System.Windows.Forms.Form

    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String, idioma As String, posicion As Point, tamaño As Size, codCliente As String)
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Location = posicion
        Size = tamaño
    End Sub
End Class

' Bono Denda (a shop voucher validated by an outside service, not here): the window only shows; no voucher is taken.
Public Class frmBonoDenda
    Inherits System.Windows.Forms.Form
    Public ReadOnly Property importeBonoDenda As Double = 0

    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String, idioma As String, posicion As Point, tamaño As Size)
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Location = posicion
        Size = tamaño
    End Sub
End Class
