' Shows frm_Principal modally over six CLIENTES columns, returning MyResultado on OK and "NINGUNO"
' otherwise.
Imports System.Data.OleDb

Public Class Clientes

    Public Function Buscar(ByVal con As OleDbConnection) As String
        Buscar = "NINGUNO"

        Dim frm As New frm_Principal(con, "select Codigo, Nombre, Apellido, Ruc, Telefono, Direccion from CLIENTES")
        Dim res As DialogResult = frm.ShowDialog()

        ' Any result other than OK leaves the default value in place.
        If res = DialogResult.OK Then
            Buscar = frm.MyResultado
        End If

    End Function

End Class
