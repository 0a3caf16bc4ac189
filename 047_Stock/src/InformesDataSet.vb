' Conjunto de datos del informe de frmGrafico; su .xsd no está en el repositorio. Sólo lo que frmGrafico usa:
' la tabla Informes, leída de la base de informes que acaba de grabar quien abre el visor (AppState.BackupConnection).
Public Class InformesDataSet
    Inherits DataSet

    Public ReadOnly Informes As DataTable = Tables.Add("Informes")
End Class

Namespace InformesDataSetTableAdapters

    Public Class InformesTableAdapter
        Public Property ClearBeforeFill As Boolean

        Public Function Fill(ByVal tabla As DataTable) As Integer
            If ClearBeforeFill Then tabla.Clear()
            Using da As New OleDb.OleDbDataAdapter("SELECT * FROM Informes", Core.AppState.BackupConnection)
                Return da.Fill(tabla)
            End Using
        End Function
    End Class

    Public Class TableAdapterManager
        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property InformesTableAdapter As InformesTableAdapter
        Public Property UpdateOrder As UpdateOrderOption
    End Class

End Namespace
