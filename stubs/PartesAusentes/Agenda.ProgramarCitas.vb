' Stand-in (see Caja.vb): the agenda's appointment scheduler that 004's voucher workspace opens for a voucher's
' pending sessions. The agenda is not in this repository: a plain empty window.
Imports System.Data.OleDb

Namespace Agenda
    Public Class frm_ProgramarCitas
        Inherits PantallaAusente

        Public Sub New(conexion As OleDbConnection, cliente As Long, citas As List(Of Long))
        End Sub
    End Class
End Namespace
