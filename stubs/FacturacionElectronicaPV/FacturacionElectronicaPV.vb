' Stand-in for FacturacionElectronicaPV, the e-invoicing library that sends records and events to the VeriFactu
' web service of the tax authority. That library and its service are not in this repository. Here the settings are
' read from the program's database as the parts read them (varios_param, TIENDA); there is no online mode, and the
' events that would go to the service are kept in Eventos, where a test can read them.
Imports System.Data.OleDb

Public Class ConexionNet
    Public Property _conexion As OleDbConnection

    Public Sub New(conexion As OleDbConnection)
        _conexion = conexion
    End Sub

    Friend Function Leer(consulta As String) As DataTable
        Dim tabla As New DataTable()
        Using adaptador As New OleDbDataAdapter(consulta, _conexion)
            adaptador.Fill(tabla)
        End Using
        Return tabla
    End Function
End Class

Partial Public Class FuncionesComunes
    Public Shared Function TieneActivadoVeriFactu(bd As ConexionNet) As Boolean
        Dim filas = bd.Leer("SELECT Valor FROM varios_param WHERE Param='PreferenciasVeriFactu'").Rows
        Return filas.Count > 0 AndAlso filas(0)("Valor").ToString() = "SI"
    End Function

    ' TicketBAI activado: la marca TicketBai de Configuracion, la que muestra la pantalla de opciones (015).
    Public Shared Function TieneActivadoTicketbai(bd As ConexionNet) As Boolean
        Dim filas = bd.Leer("SELECT TicketBai FROM Configuracion").Rows
        Return filas.Count > 0 AndAlso Not IsDBNull(filas(0)("TicketBai")) AndAlso CBool(filas(0)("TicketBai"))
    End Function

    Public Shared Function VeriFactuModoOnline(bd As ConexionNet) As Boolean
        Return False
    End Function

    Public Shared Function ExisteAlgunaFacturaEnviadaEsteAnio(bd As ConexionNet) As Boolean
        For Each fila As DataRow In bd.Leer("SELECT FECHAFACTURA, FECHAFACTURAR FROM TIENDA").Rows
            For Each valor In fila.ItemArray
                Dim fecha As Date
                If Date.TryParseExact(valor.ToString().Trim(), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, fecha) AndAlso fecha.Year = Date.Now.Year Then Return True
            Next
        Next
        Return False
    End Function
End Class

Public Class ServicioEventosVF
    Public Shared ReadOnly Eventos As New List(Of Object())
    Private ReadOnly _emisor As String

    Public Sub New(bd As ConexionNet, nombreBD As String, emisor As String)
        _emisor = emisor
    End Sub

    Public Function Evento_Resumen(descripcion As String, fecha As Date, tipo As Integer, numRegistros As Integer, importe As Decimal, cuota As Decimal, anomalias As Integer) As Boolean
        Eventos.Add(New Object() {_emisor, descripcion, fecha, tipo, numRegistros, importe, cuota, anomalias})
        Return True
    End Function
End Class

' Alta de TicketBAI: la da de alta el servicio de la hacienda foral, que aquí no hay; el alta no se confirma nunca.
Public Class frmActivarTB
    Inherits System.Windows.Forms.Form
    Public ReadOnly Property ActivarTicketbai As Boolean = False

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, clave As String, posicion As System.Drawing.Point, tamaño As System.Drawing.Size)
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Location = posicion
        Size = tamaño
    End Sub
End Class

' Aviso al quitar VeriFactu: solo se muestra.
Public Class frmAvisoQuitarVF
    Inherits System.Windows.Forms.Form

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, clave As String, posicion As System.Drawing.Point, tamaño As System.Drawing.Size)
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Location = posicion
        Size = tamaño
    End Sub
End Class
