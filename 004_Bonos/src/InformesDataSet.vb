' Data set of frmGrafico's report; its .xsd is not in this repository. Only what frmGrafico uses: the table
' Informes, read from the voucher part's database (AppServices.Conexion).
Public Class InformesDataSet
    Inherits DataSet

    Public ReadOnly Informes As DataTable = Tables.Add("Informes")
End Class

Namespace InformesDataSetTableAdapters

    Public Class InformesTableAdapter
        Public Property ClearBeforeFill As Boolean

        Public Function Fill(ByVal tabla As DataTable) As Integer
            If ClearBeforeFill Then tabla.Clear()
            Using da As New OleDb.OleDbDataAdapter("SELECT * FROM Informes", App.AppServices.Conexion)
                Return da.Fill(tabla)
            End Using
        End Function
    End Class

End Namespace
