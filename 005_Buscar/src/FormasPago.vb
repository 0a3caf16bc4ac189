' Shows frm_Principal modally over FORMA_PAGO ids and names, returning MyResultado on OK and
' "NINGUNO" otherwise.
Imports System.Data.OleDb

Public Class FormasPago
    Public Function Buscar(ByVal con As OleDbConnection) As String
        Buscar = "NINGUNO"

        Dim frm As New frm_Principal(con, "select id, Nombre from [FORMA_PAGO] ")
        ' ShowDialog blocks until the form closes, so MyResultado is read afterwards.
        Dim res As DialogResult = frm.ShowDialog()

        If res = DialogResult.OK Then
            Buscar = frm.MyResultado
        End If

    End Function
End Class
