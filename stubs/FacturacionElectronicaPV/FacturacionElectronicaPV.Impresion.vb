' Stand-in for FacturacionElectronicaPV (see FacturacionElectronicaPV.vb): the TicketBAI (_R) and VeriFactu (VF_R)
' ticket and invoice printers that 031's reprint screen (ReimpresionTicket) calls. Nothing is drawn or sent: each job
' (printer class, kind, number) is kept in Impresos, where a test can read it.
Imports System.Data.OleDb
Imports System.Drawing

Public Class Imprimir_R
    Public Shared ReadOnly Impresos As New List(Of String)

    Public Sub New(bd As ConexionNet, puesto As String, decimales As Integer, numVenta As Long, copias As Integer)
    End Sub

    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numero As Long, cabecera As String, pie As String, secuenciaCorte As String, puerto As String, abrirCajon As Boolean, esAbono As Boolean, regalo As Boolean)
        Impresos.Add(Me.GetType().Name & vbTab & If(esAbono, "Abono", "Ticket") & vbTab & numero & vbTab & impresora)
    End Sub

    Public Sub ImprimirBoleta(impresora As String, numCaracteres As Integer, numero As Long, cabecera As String, pie As String, secuenciaCorte As String, puerto As String)
        Impresos.Add(Me.GetType().Name & vbTab & "Boleta" & vbTab & numero & vbTab & impresora)
    End Sub
End Class

Public Class ImprimirVF_R
    Inherits Imprimir_R

    Public Sub New(bd As ConexionNet, puesto As String, decimales As Integer, numVenta As Long, copias As Integer)
        MyBase.New(bd, puesto, decimales, numVenta, copias)
    End Sub
End Class

Public Class ImprimirFactura_R
    Public Sub New(conexion As OleDbConnection, conexion2 As OleDbConnection, posicion As Point, tamaño As Size, colorear As ColorearNet, redimensionar As RedimensionarNet, idioma As String, ruta As String)
    End Sub

    Private Sub Guardar(tipo As String, numero As Long)
        Imprimir_R.Impresos.Add(Me.GetType().Name & vbTab & tipo & vbTab & numero)
    End Sub

    Public Sub CrearFactura(numFactura As Long, esBoleta As Boolean)
        Guardar("Factura", numFactura)
    End Sub

    Public Sub CrearFacturaA5(numFactura As Long, esBoleta As Boolean)
        Guardar("FacturaA5", numFactura)
    End Sub

    Public Sub CrearFactura10(numFactura As Long, esBoleta As Boolean)
        Guardar("Factura10", numFactura)
    End Sub

    Public Sub CrearAbonoModificacion(numAbono As Long, campo As String)
        Guardar("Abono" & campo, numAbono)
    End Sub
End Class

Public Class ImprimirFacturaVF_R
    Inherits ImprimirFactura_R

    Public Sub New(conexion As OleDbConnection, conexion2 As OleDbConnection, posicion As Point, tamaño As Size, colorear As ColorearNet, redimensionar As RedimensionarNet, idioma As String, ruta As String)
        MyBase.New(conexion, conexion2, posicion, tamaño, colorear, redimensionar, idioma, ruta)
    End Sub
End Class
