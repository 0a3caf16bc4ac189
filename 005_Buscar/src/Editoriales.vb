' Shows frm_Principal modally over EDITORIAL ids and names, returning MyResultado on OK and
' "NINGUNO" otherwise.
Imports System.Data.OleDb

Public Class Editoriales

    Public Function Buscar(ByVal con As OleDbConnection) As String
        ' This value is returned unchanged unless the dialog reports OK.
        Buscar = "NINGUNO"

        Dim frm As New frm_Principal(con, "select id, nombre from [EDITORIAL]")
        Dim res As DialogResult = frm.ShowDialog()

        If res = DialogResult.OK Then
            Buscar = frm.MyResultado
        End If

    End Function

End Class
