' Shows frm_Principal modally over Autores codes and names, returning MyResultado on OK and
' "NINGUNO" otherwise.
Imports System.Data.OleDb

Public Class Autores

    Public Function Buscar(ByVal con As OleDbConnection) As String
        Buscar = "NINGUNO"

        Dim frm As New frm_Principal(con, "select CODIGO, NOMBRE from [Autores]")
        Dim res As DialogResult = frm.ShowDialog()

        ' Any result other than OK keeps the sentinel.
        If res = DialogResult.OK Then
            Buscar = frm.MyResultado
        End If

    End Function

End Class
