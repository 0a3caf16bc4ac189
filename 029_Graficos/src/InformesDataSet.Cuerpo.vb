' Cuerpo del conjunto de datos del informe que los Designer.vb dan por hecho (su .xsd no está en el repositorio):
' las tablas Informes y SubInformes, y el adaptador con que frmGrafico lee Informes de la base de informes
' (ReportQueries.SecondaryConnection), donde acaba de grabar el proceso que abre el gráfico.
Partial Public Class InformesDataSet

    ''' <summary>
    ''' The table objects come from these initializers, which run before the body of Sub New, so
    ''' both exist by the time the constructor adds them. Being ReadOnly, each DataSet keeps the
    ''' same two tables for its whole life.
    ''' </summary>
    Public ReadOnly Property Informes As New InformesDataTable
    Public ReadOnly Property SubInformes As New SubInformesDataTable

    Public Sub New()
        ' Informes is added first and SubInformes second, so Tables(0) and Tables(1) follow that
        ' order. DataSet table names must be unique; this holds because each table's constructor
        ' sets its own name before the add.
        Tables.Add(Informes)
        Tables.Add(SubInformes)
    End Sub

    Partial Public Class InformesDataTable
        ''' <summary>
        ''' Unlike SubInformesDataTable, this constructor only names the table and creates no
        ''' columns. The columns arrive later from InformesTableAdapter.Fill, which adds them from
        ''' the query result and then calls InitializeColumns.
        ''' </summary>
        Public Sub New()
            TableName = "Informes"
        End Sub

        ''' <summary>
        ''' DataTable builds its rows through this override, both for NewRow and for rows an adapter
        ''' loads. So every row in the table is an InformesRow, and the row constructor can count on
        ''' its owner being an InformesDataTable.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New InformesRow(builder)
        End Function

        ''' <summary>
        ''' This must name the same type that NewRowFromBuilder creates, because DataTable uses it
        ''' to build typed arrays of rows, such as the arrays returned by Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(InformesRow)
        End Function

        ''' <summary>
        ''' Each …Column property returns its column field with no check, so a caller gets whatever
        ''' the field holds at that moment. This table exposes Fecha1 to Fecha5, Memo1, Numerico10
        ''' to Numerico22 and Texto21 to Texto35, which is 34 columns in all.
        ''' </summary>
        Public ReadOnly Property Fecha1Column As DataColumn
            Get
                Return columnFecha1
            End Get
        End Property

        Public ReadOnly Property Fecha2Column As DataColumn
            Get
                Return columnFecha2
            End Get
        End Property

        Public ReadOnly Property Fecha3Column As DataColumn
            Get
                Return columnFecha3
            End Get
        End Property

        Public ReadOnly Property Fecha4Column As DataColumn
            Get
                Return columnFecha4
            End Get
        End Property

        Public ReadOnly Property Fecha5Column As DataColumn
            Get
                Return columnFecha5
            End Get
        End Property

        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property

        Public ReadOnly Property Numerico10Column As DataColumn
            Get
                Return columnNumerico10
            End Get
        End Property

        Public ReadOnly Property Numerico11Column As DataColumn
            Get
                Return columnNumerico11
            End Get
        End Property

        Public ReadOnly Property Numerico12Column As DataColumn
            Get
                Return columnNumerico12
            End Get
        End Property

        Public ReadOnly Property Numerico13Column As DataColumn
            Get
                Return columnNumerico13
            End Get
        End Property

        Public ReadOnly Property Numerico14Column As DataColumn
            Get
                Return columnNumerico14
            End Get
        End Property

        Public ReadOnly Property Numerico15Column As DataColumn
            Get
                Return columnNumerico15
            End Get
        End Property

        Public ReadOnly Property Numerico16Column As DataColumn
            Get
                Return columnNumerico16
            End Get
        End Property

        Public ReadOnly Property Numerico17Column As DataColumn
            Get
                Return columnNumerico17
            End Get
        End Property

        Public ReadOnly Property Numerico18Column As DataColumn
            Get
                Return columnNumerico18
            End Get
        End Property

        Public ReadOnly Property Numerico19Column As DataColumn
            Get
                Return columnNumerico19
            End Get
        End Property

        Public ReadOnly Property Numerico20Column As DataColumn
            Get
                Return columnNumerico20
            End Get
        End Property

        Public ReadOnly Property Numerico21Column As DataColumn
            Get
                Return columnNumerico21
            End Get
        End Property

        Public ReadOnly Property Numerico22Column As DataColumn
            Get
                Return columnNumerico22
            End Get
        End Property

        Public ReadOnly Property Texto21Column As DataColumn
            Get
                Return columnTexto21
            End Get
        End Property

        Public ReadOnly Property Texto22Column As DataColumn
            Get
                Return columnTexto22
            End Get
        End Property

        Public ReadOnly Property Texto23Column As DataColumn
            Get
                Return columnTexto23
            End Get
        End Property

        Public ReadOnly Property Texto24Column As DataColumn
            Get
                Return columnTexto24
            End Get
        End Property

        Public ReadOnly Property Texto25Column As DataColumn
            Get
                Return columnTexto25
            End Get
        End Property

        Public ReadOnly Property Texto26Column As DataColumn
            Get
                Return columnTexto26
            End Get
        End Property

        Public ReadOnly Property Texto27Column As DataColumn
            Get
                Return columnTexto27
            End Get
        End Property

        Public ReadOnly Property Texto28Column As DataColumn
            Get
                Return columnTexto28
            End Get
        End Property

        Public ReadOnly Property Texto29Column As DataColumn
            Get
                Return columnTexto29
            End Get
        End Property

        Public ReadOnly Property Texto30Column As DataColumn
            Get
                Return columnTexto30
            End Get
        End Property

        Public ReadOnly Property Texto31Column As DataColumn
            Get
                Return columnTexto31
            End Get
        End Property

        Public ReadOnly Property Texto32Column As DataColumn
            Get
                Return columnTexto32
            End Get
        End Property

        Public ReadOnly Property Texto33Column As DataColumn
            Get
                Return columnTexto33
            End Get
        End Property

        Public ReadOnly Property Texto34Column As DataColumn
            Get
                Return columnTexto34
            End Get
        End Property

        Public ReadOnly Property Texto35Column As DataColumn
            Get
                Return columnTexto35
            End Get
        End Property
    End Class

    Partial Public Class InformesRow
        ''' <summary>
        ''' Friend limits row creation to this assembly, through NewRowFromBuilder. The CType stores
        ''' the owner typed as InformesDataTable, and it throws InvalidCastException if the row's
        ''' table is of any other type.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            _informesTable = CType(Table, InformesDataTable)
        End Sub
    End Class

    Partial Public Class SubInformesDataTable
        ''' <summary>
        ''' Here the columns are built at construction, right after the name is set. So SubInformes
        ''' has its full schema before any data arrives, which is not the case for Informes.
        ''' </summary>
        Public Sub New()
            TableName = "SubInformes"
            InitColumns()
        End Sub

        ''' <summary>
        ''' Every SubInformes row is built here, so every row in this table is a SubInformesRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SubInformesRow(builder)
        End Function

        ''' <summary>
        ''' This has to stay in step with NewRowFromBuilder, since DataTable uses it for typed row
        ''' arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(SubInformesRow)
        End Function

        ''' <summary>
        ''' As with Informes, each property returns its field unchecked. SubInformes exposes Fecha1
        ''' to Fecha5, Memo1, Numerico1 to Numerico20 and Texto13 to Texto20, which is also 34
        ''' columns, but a different numeric and text range from Informes.
        ''' </summary>
        Public ReadOnly Property Fecha1Column As DataColumn
            Get
                Return columnFecha1
            End Get
        End Property

        Public ReadOnly Property Fecha2Column As DataColumn
            Get
                Return columnFecha2
            End Get
        End Property

        Public ReadOnly Property Fecha3Column As DataColumn
            Get
                Return columnFecha3
            End Get
        End Property

        Public ReadOnly Property Fecha4Column As DataColumn
            Get
                Return columnFecha4
            End Get
        End Property

        Public ReadOnly Property Fecha5Column As DataColumn
            Get
                Return columnFecha5
            End Get
        End Property

        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property

        Public ReadOnly Property Numerico1Column As DataColumn
            Get
                Return columnNumerico1
            End Get
        End Property

        Public ReadOnly Property Numerico2Column As DataColumn
            Get
                Return columnNumerico2
            End Get
        End Property

        Public ReadOnly Property Numerico3Column As DataColumn
            Get
                Return columnNumerico3
            End Get
        End Property

        Public ReadOnly Property Numerico4Column As DataColumn
            Get
                Return columnNumerico4
            End Get
        End Property

        Public ReadOnly Property Numerico5Column As DataColumn
            Get
                Return columnNumerico5
            End Get
        End Property

        Public ReadOnly Property Numerico6Column As DataColumn
            Get
                Return columnNumerico6
            End Get
        End Property

        Public ReadOnly Property Numerico7Column As DataColumn
            Get
                Return columnNumerico7
            End Get
        End Property

        Public ReadOnly Property Numerico8Column As DataColumn
            Get
                Return columnNumerico8
            End Get
        End Property

        Public ReadOnly Property Numerico9Column As DataColumn
            Get
                Return columnNumerico9
            End Get
        End Property

        Public ReadOnly Property Numerico10Column As DataColumn
            Get
                Return columnNumerico10
            End Get
        End Property

        Public ReadOnly Property Numerico11Column As DataColumn
            Get
                Return columnNumerico11
            End Get
        End Property

        Public ReadOnly Property Numerico12Column As DataColumn
            Get
                Return columnNumerico12
            End Get
        End Property

        Public ReadOnly Property Numerico13Column As DataColumn
            Get
                Return columnNumerico13
            End Get
        End Property

        Public ReadOnly Property Numerico14Column As DataColumn
            Get
                Return columnNumerico14
            End Get
        End Property

        Public ReadOnly Property Numerico15Column As DataColumn
            Get
                Return columnNumerico15
            End Get
        End Property

        Public ReadOnly Property Numerico16Column As DataColumn
            Get
                Return columnNumerico16
            End Get
        End Property

        Public ReadOnly Property Numerico17Column As DataColumn
            Get
                Return columnNumerico17
            End Get
        End Property

        Public ReadOnly Property Numerico18Column As DataColumn
            Get
                Return columnNumerico18
            End Get
        End Property

        Public ReadOnly Property Numerico19Column As DataColumn
            Get
                Return columnNumerico19
            End Get
        End Property

        Public ReadOnly Property Numerico20Column As DataColumn
            Get
                Return columnNumerico20
            End Get
        End Property

        Public ReadOnly Property Texto13Column As DataColumn
            Get
                Return columnTexto13
            End Get
        End Property

        Public ReadOnly Property Texto14Column As DataColumn
            Get
                Return columnTexto14
            End Get
        End Property

        Public ReadOnly Property Texto15Column As DataColumn
            Get
                Return columnTexto15
            End Get
        End Property

        Public ReadOnly Property Texto16Column As DataColumn
            Get
                Return columnTexto16
            End Get
        End Property

        Public ReadOnly Property Texto17Column As DataColumn
            Get
                Return columnTexto17
            End Get
        End Property

        Public ReadOnly Property Texto18Column As DataColumn
            Get
                Return columnTexto18
            End Get
        End Property

        Public ReadOnly Property Texto19Column As DataColumn
            Get
                Return columnTexto19
            End Get
        End Property

        Public ReadOnly Property Texto20Column As DataColumn
            Get
                Return columnTexto20
            End Get
        End Property
    End Class

    Partial Public Class SubInformesRow
        ''' <summary>
        ''' Same pattern as InformesRow: rows come only from NewRowFromBuilder, and the cast throws
        ''' if the owning table is not a SubInformesDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            _subInformesTable = CType(Table, SubInformesDataTable)
        End Sub
    End Class

End Class

Namespace InformesDataSetTableAdapters

    ''' <summary>
    ''' Each call creates its own adapter and disposes it within that call, so no connection or
    ''' command state stays on the object between calls.
    ''' </summary>
    Public Class InformesTableAdapter
        ''' <summary>
        ''' This is True by default. Without the Clear, a second Fill into a table with no primary
        ''' key appends the same rows again instead of replacing them.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean = True

        ''' <summary>
        ''' Returns the count from DbDataAdapter.Fill, meaning the rows added or refreshed. If
        ''' Informes is empty the result is 0: tabla ends up with no rows, but on the first call it
        ''' still gets the query's columns.
        ''' </summary>
        Public Function Fill(ByVal tabla As InformesDataSet.InformesDataTable) As Integer
            If ClearBeforeFill Then tabla.Clear()
            ' The adapter opens SecondaryConnection if it is closed and closes it afterwards; a
            ' connection that was already open stays open. Using disposes the adapter even when
            ' Fill throws, and in that case InitializeColumns is never reached.
            Using da As New OleDb.OleDbDataAdapter("SELECT * FROM Informes", Reporting.ReportQueries.SecondaryConnection)
                ' Because the query is SELECT * and the adapter keeps its default
                ' MissingSchemaAction.Add, any result column that tabla lacks is created, with its
                ' name and type taken from the query.
                Fill = da.Fill(tabla)
            End Using
            ' This runs after Fill so that it sees the columns Fill has just added to tabla.
            tabla.InitializeColumns()
        End Function
    End Class

End Namespace
