' Lo que la ventana de gráficos (frmGraficoEstadisticas) da por hecho del conjunto de datos del informe, cuyo .xsd no
' está en el repositorio: las tablas Informes y SubInformes, leídas por sus adaptadores de la base de informes
' (Principal.conexionInformes), donde el listado acaba de grabar; el gestor de adaptadores solo guarda los que le dan.
' Sus piezas de diseñador (tablas clínicas que ningún archivo tiene) quedan fuera: ver README.
Partial Public Class InformesDataSet1
    Inherits DataSet

    Public ReadOnly Property Informes As New DataTable("Informes")
    Public ReadOnly Property SubInformes As New DataTable("SubInformes")

    Public Sub New()
        Tables.Add(Informes)
        Tables.Add(SubInformes)
    End Sub
End Class

Namespace InformesDataSet1TableAdapters
    Public Class InformesTableAdapter
        Public Property ClearBeforeFill As Boolean = True
        Protected Overridable ReadOnly Property Tabla As String = "informes"

        Public Function Fill(tabla As DataTable) As Integer
            If ClearBeforeFill Then tabla.Clear()
            Using da As New OleDbDataAdapter("SELECT * FROM " & Me.Tabla, Principal.conexionInformes)
                Return da.Fill(tabla)
            End Using
        End Function
    End Class

    Public Class SubInformesTableAdapter
        Inherits InformesTableAdapter
        Protected Overrides ReadOnly Property Tabla As String = "subinformes"
    End Class

    Public Class TableAdapterManager
        Public Enum UpdateOrderOption
            InsertUpdateDelete
            UpdateInsertDelete
        End Enum
        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property UpdateOrder As UpdateOrderOption
        Public Property InformesTableAdapter As InformesTableAdapter
        Public Property SubInformesTableAdapter As SubInformesTableAdapter
        Public ListadoAnalisisCorporal2TableAdapter, ListadoAnalisisCorporalTableAdapter, ListadoAnalisisFacial2TableAdapter,
            ListadoAnalisisFacialTableAdapter, ListadoCiclosEnfermedadesTableAdapter, ListadoDiagnosticoTableAdapter, ListadoSeguimientoTableAdapter,
            ListadosTemporalTableAdapter, ListadoTratamCorporalTableAdapter, ListadoTratamFacialTableAdapter,
            ListadoTratamientoCorporalSesionesTableAdapter, ListadoTratamientoFacialSesionesTableAdapter As Object
    End Class
End Namespace
