' Conjunto de datos del visor de informes (frmGrafico); su .xsd no está en el repositorio. Sólo lo que se usa:
' las tablas Informes y SubInformes de la base de informes Informes.accdb de la carpeta del programa, donde los
' listados dejan sus filas.
Public Class InformesDataSet
    Inherits DataSet

    Public ReadOnly Informes As DataTable = Tables.Add("Informes")
    Public ReadOnly SubInformes As DataTable = Tables.Add("SubInformes")
End Class

Namespace InformesDataSetTableAdapters

    Public Class InformesTableAdapter
        Public Property ClearBeforeFill As Boolean

        Public Function Fill(ByVal tabla As DataTable) As Integer
            Return Rellenar(tabla, ClearBeforeFill)
        End Function

        Friend Shared Function Rellenar(ByVal tabla As DataTable, ByVal limpiar As Boolean) As Integer
            If limpiar Then tabla.Clear()
            Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb")
                Using da As New OleDb.OleDbDataAdapter("SELECT * FROM " & tabla.TableName, cn)
                    Return da.Fill(tabla)
                End Using
            End Using
        End Function
    End Class

    Public Class SubInformesTableAdapter
        Public Property ClearBeforeFill As Boolean

        Public Function Fill(ByVal tabla As DataTable) As Integer
            Return InformesTableAdapter.Rellenar(tabla, ClearBeforeFill)
        End Function
    End Class

End Namespace
