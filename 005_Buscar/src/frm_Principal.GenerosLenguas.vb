' Two classes each open frm_Principal as a modal dialog over the given connection, one with
' BUSCAR_EN_GENERO and one with BUSCAR_EN_LENGUA, and return the form's MyResultado.
#Region "Constant"
Public Class Generos

    Public Function Buscar(ByVal con As OleDb.OleDbConnection) As String
        Dim Resultado As String = String.Empty
        Dim NewForm As New frm_Principal(con, BUSCAR_EN_GENERO)

        Select Case NewForm.ShowDialog
            Case Windows.Forms.DialogResult.OK
                Resultado = NewForm.MyResultado

        End Select

        ' Any dialog result other than OK, such as Cancel, leaves this as the empty string.
        Return Resultado

    End Function

End Class
Public Class Lenguas

    Public Function Buscar(ByVal con As OleDb.OleDbConnection) As String
        Dim Resultado As String = String.Empty
        Dim NewForm As New frm_Principal(con, BUSCAR_EN_LENGUA)

        Select Case NewForm.ShowDialog
            Case Windows.Forms.DialogResult.OK
                Resultado = NewForm.MyResultado

        End Select

        ' As with Generos, a result other than OK returns the empty string.
        Return Resultado

    End Function

End Class
#End Region
