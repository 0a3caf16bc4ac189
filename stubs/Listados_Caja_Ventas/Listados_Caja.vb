' Stand-in for Listados_Caja of part 030_ListadosCajaVentas, which is not in the build: that class builds the
' cash listings (ReportViewer) and prints the till-closing ticket. This one builds and prints nothing: it keeps
' the arguments of each closing ticket asked for in Tickets, where a test can read them.
Imports System.Data.OleDb
Imports System.Drawing

Public Class Listados_Caja
    Public Shared ReadOnly Tickets As New List(Of Object())

    Public Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size,
                   _colorEspera As Object, _tamEspera As Object, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)
    End Sub

    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal numCierre As Long = -1, Optional ByVal terminal As Integer = -1, Optional ByVal totalizado As Boolean = False, Optional dCierreAnterior As Double = 0, Optional cierreCiego As Boolean = False)
        Tickets.Add(New Object() {desde, hasta, List_Completo, tiendaSel, numCierre, terminal, totalizado, dCierreAnterior, cierreCiego})
    End Sub
End Class
