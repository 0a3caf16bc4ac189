' Shows frm_Principal modally over COLORES_TEXTIL ids and colors, returning the dialog's
' MyResultado on OK and "NINGUNO" otherwise.
Imports System.Data.OleDb

Public Class ColoresTextil

    Public Function Buscar(ByVal con As OleDbConnection) As String
        Buscar = "NINGUNO"

        Dim frm As New frm_Principal(con, "select ID, COLOR from COLORES_TEXTIL")
        ' The qualified name is the same Windows Forms DialogResult type.
        Dim res As Windows.Forms.DialogResult = frm.ShowDialog()

        If res = System.Windows.Forms.DialogResult.OK Then
            Buscar = frm.MyResultado
        End If

    End Function

End Class
