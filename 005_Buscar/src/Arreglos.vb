' Shows frm_Principal modally over a SERVICIOS query, returning its MyResultado only when the
' dialog closes with OK.
Imports System.Data.OleDb

Public Class Arreglos
    Public Function Buscar(ByVal con As OleDbConnection) As String
        ' This sentinel is kept on cancel or any other result.
        Buscar = "NINGUNO"

        Dim frm As New frm_Principal(con, "select id, CODIGO, Costo from [SERVICIOS]")
        Dim res As DialogResult = frm.ShowDialog()

        If res = DialogResult.OK Then
            Buscar = frm.MyResultado
        End If

    End Function

End Class
