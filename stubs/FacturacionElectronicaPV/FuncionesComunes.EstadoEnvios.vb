' Stand-in for FacturacionElectronicaPV (see FacturacionElectronicaPV.vb): what the till window (007 frm_Caja) asks
' when it opens. The certificate and company data for TicketBAI are registered with the tax office, which is not
' here, so they stay empty; the offline state is kept in memory; the service gives no VeriFactu start date, so no
' reminder is due; the service windows only show.
Imports System.Data.OleDb
Imports System.Drawing

Partial Public Class FuncionesComunes
    Public Shared dniTicketbai As String = ""
    Public Shared tlfTicketbai As String = ""
    Public Shared RazonTicketbai As String = ""
    Public Shared CiudadTicketbai As String = ""
    Public Shared ProvinciaTicketbai As String = ""

    ' Sends wait until the connection is back: the stand-in sends nothing, it keeps the state.
    Public Shared EstadoPendiente As Boolean = False

    Public Shared Sub PonerEstadoPendiente(bd As ConexionNet)
        EstadoPendiente = True
    End Sub

    ' The date VeriFactu starts for this shop, from the service: none here.
    Public Shared Function ObtenerFVeriFactu(bd As ConexionNet, nombre As String, codigo As String) As Date
        Return Date.MinValue
    End Function
End Class

' The VeriFactu reminder, the pending TicketBAI sends and the pending VeriFactu sends: the service's windows, which
' only show here (the stand-in holds no pending send).
Public Class frmRecordatorioVF
    Inherits System.Windows.Forms.Form

    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String, idioma As String, posicion As Point, tamaño As Size)
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Location = posicion
        Size = tamaño
    End Sub
End Class

Public Class frmEnviosPendientes
    Inherits frmRecordatorioVF

    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String, idioma As String, posicion As Point, tamaño As Size)
        MyBase.New(conexion, nombre, codigo, idioma, posicion, tamaño)
    End Sub
End Class

Public Class FrmEnviosPendientesVF
    Inherits frmRecordatorioVF

    Public Sub New(conexion As OleDbConnection, nombre As String, codigo As String, idioma As String, posicion As Point, tamaño As Size)
        MyBase.New(conexion, nombre, codigo, idioma, posicion, tamaño)
    End Sub
End Class
