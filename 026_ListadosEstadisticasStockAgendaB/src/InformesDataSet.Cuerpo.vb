' Cuerpo del conjunto de datos de los listados que los Designer.vb dan por hecho (su .xsd no está en el
' repositorio): las tablas, columnas, filas y eventos que esos trozos nombran y no declaran.
Partial Public Class InformesDataSet
    Inherits DataSet

    Partial Public Class InformesDataTable
        Private columnTexto1 As DataColumn
        Public ReadOnly Property Texto1Column As DataColumn
            Get
                Return columnTexto1
            End Get
        End Property
        Private columnTexto2 As DataColumn
        Public ReadOnly Property Texto2Column As DataColumn
            Get
                Return columnTexto2
            End Get
        End Property
        Private columnTexto3 As DataColumn
        Public ReadOnly Property Texto3Column As DataColumn
            Get
                Return columnTexto3
            End Get
        End Property
        Private columnTexto4 As DataColumn
        Public ReadOnly Property Texto4Column As DataColumn
            Get
                Return columnTexto4
            End Get
        End Property
        Private columnTexto5 As DataColumn
        Public ReadOnly Property Texto5Column As DataColumn
            Get
                Return columnTexto5
            End Get
        End Property
        Private columnTexto6 As DataColumn
        Public ReadOnly Property Texto6Column As DataColumn
            Get
                Return columnTexto6
            End Get
        End Property
        Private columnTexto7 As DataColumn
        Public ReadOnly Property Texto7Column As DataColumn
            Get
                Return columnTexto7
            End Get
        End Property
        Private columnTexto8 As DataColumn
        Public ReadOnly Property Texto8Column As DataColumn
            Get
                Return columnTexto8
            End Get
        End Property
        Private columnTexto9 As DataColumn
        Public ReadOnly Property Texto9Column As DataColumn
            Get
                Return columnTexto9
            End Get
        End Property
        Private columnTexto10 As DataColumn
        Public ReadOnly Property Texto10Column As DataColumn
            Get
                Return columnTexto10
            End Get
        End Property
        Private columnTexto11 As DataColumn
        Public ReadOnly Property Texto11Column As DataColumn
            Get
                Return columnTexto11
            End Get
        End Property
        Private columnTexto12 As DataColumn
        Public ReadOnly Property Texto12Column As DataColumn
            Get
                Return columnTexto12
            End Get
        End Property
        Private columnTexto13 As DataColumn
        Public ReadOnly Property Texto13Column As DataColumn
            Get
                Return columnTexto13
            End Get
        End Property
        Private columnTexto14 As DataColumn
        Public ReadOnly Property Texto14Column As DataColumn
            Get
                Return columnTexto14
            End Get
        End Property
        Private columnTexto15 As DataColumn
        Public ReadOnly Property Texto15Column As DataColumn
            Get
                Return columnTexto15
            End Get
        End Property
        Private columnTexto16 As DataColumn
        Public ReadOnly Property Texto16Column As DataColumn
            Get
                Return columnTexto16
            End Get
        End Property
        Private columnTexto17 As DataColumn
        Public ReadOnly Property Texto17Column As DataColumn
            Get
                Return columnTexto17
            End Get
        End Property
        Private columnTexto18 As DataColumn
        Public ReadOnly Property Texto18Column As DataColumn
            Get
                Return columnTexto18
            End Get
        End Property
        Private columnTexto19 As DataColumn
        Public ReadOnly Property Texto19Column As DataColumn
            Get
                Return columnTexto19
            End Get
        End Property
        Private columnTexto20 As DataColumn
        Public ReadOnly Property Texto20Column As DataColumn
            Get
                Return columnTexto20
            End Get
        End Property
        Private columnNumerico1 As DataColumn
        Public ReadOnly Property Numerico1Column As DataColumn
            Get
                Return columnNumerico1
            End Get
        End Property
        Private columnNumerico2 As DataColumn
        Public ReadOnly Property Numerico2Column As DataColumn
            Get
                Return columnNumerico2
            End Get
        End Property
        Private columnNumerico3 As DataColumn
        Public ReadOnly Property Numerico3Column As DataColumn
            Get
                Return columnNumerico3
            End Get
        End Property
        Private columnNumerico4 As DataColumn
        Public ReadOnly Property Numerico4Column As DataColumn
            Get
                Return columnNumerico4
            End Get
        End Property
        Private columnNumerico5 As DataColumn
        Public ReadOnly Property Numerico5Column As DataColumn
            Get
                Return columnNumerico5
            End Get
        End Property
        Private columnNumerico6 As DataColumn
        Public ReadOnly Property Numerico6Column As DataColumn
            Get
                Return columnNumerico6
            End Get
        End Property
        Private columnNumerico7 As DataColumn
        Public ReadOnly Property Numerico7Column As DataColumn
            Get
                Return columnNumerico7
            End Get
        End Property
        Private columnNumerico8 As DataColumn
        Public ReadOnly Property Numerico8Column As DataColumn
            Get
                Return columnNumerico8
            End Get
        End Property
        Private columnNumerico9 As DataColumn
        Public ReadOnly Property Numerico9Column As DataColumn
            Get
                Return columnNumerico9
            End Get
        End Property
        Private columnNumerico10 As DataColumn
        Public ReadOnly Property Numerico10Column As DataColumn
            Get
                Return columnNumerico10
            End Get
        End Property
        Private columnNumerico11 As DataColumn
        Public ReadOnly Property Numerico11Column As DataColumn
            Get
                Return columnNumerico11
            End Get
        End Property
        Private columnNumerico12 As DataColumn
        Public ReadOnly Property Numerico12Column As DataColumn
            Get
                Return columnNumerico12
            End Get
        End Property
        Private columnNumerico13 As DataColumn
        Public ReadOnly Property Numerico13Column As DataColumn
            Get
                Return columnNumerico13
            End Get
        End Property
        Private columnNumerico14 As DataColumn
        Public ReadOnly Property Numerico14Column As DataColumn
            Get
                Return columnNumerico14
            End Get
        End Property
        Private columnNumerico15 As DataColumn
        Public ReadOnly Property Numerico15Column As DataColumn
            Get
                Return columnNumerico15
            End Get
        End Property
        Private columnNumerico16 As DataColumn
        Public ReadOnly Property Numerico16Column As DataColumn
            Get
                Return columnNumerico16
            End Get
        End Property
        Private columnNumerico17 As DataColumn
        Public ReadOnly Property Numerico17Column As DataColumn
            Get
                Return columnNumerico17
            End Get
        End Property
        Private columnNumerico18 As DataColumn
        Public ReadOnly Property Numerico18Column As DataColumn
            Get
                Return columnNumerico18
            End Get
        End Property
        Private columnNumerico19 As DataColumn
        Public ReadOnly Property Numerico19Column As DataColumn
            Get
                Return columnNumerico19
            End Get
        End Property
        Private columnNumerico20 As DataColumn
        Public ReadOnly Property Numerico20Column As DataColumn
            Get
                Return columnNumerico20
            End Get
        End Property
        Private columnMemo1 As DataColumn
        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property
        Private columnFecha1 As DataColumn
        Public ReadOnly Property Fecha1Column As DataColumn
            Get
                Return columnFecha1
            End Get
        End Property
        Private columnFecha2 As DataColumn
        Public ReadOnly Property Fecha2Column As DataColumn
            Get
                Return columnFecha2
            End Get
        End Property
        Private columnFecha3 As DataColumn
        Public ReadOnly Property Fecha3Column As DataColumn
            Get
                Return columnFecha3
            End Get
        End Property
        Private columnFecha4 As DataColumn
        Public ReadOnly Property Fecha4Column As DataColumn
            Get
                Return columnFecha4
            End Get
        End Property
        Private columnFecha5 As DataColumn
        Public ReadOnly Property Fecha5Column As DataColumn
            Get
                Return columnFecha5
            End Get
        End Property
        Private columnNumerico21 As DataColumn
        Public ReadOnly Property Numerico21Column As DataColumn
            Get
                Return columnNumerico21
            End Get
        End Property
        Private columnNumerico22 As DataColumn
        Public ReadOnly Property Numerico22Column As DataColumn
            Get
                Return columnNumerico22
            End Get
        End Property
        Private columnTexto21 As DataColumn
        Public ReadOnly Property Texto21Column As DataColumn
            Get
                Return columnTexto21
            End Get
        End Property
        Private columnTexto22 As DataColumn
        Public ReadOnly Property Texto22Column As DataColumn
            Get
                Return columnTexto22
            End Get
        End Property
        Private columnTexto23 As DataColumn
        Public ReadOnly Property Texto23Column As DataColumn
            Get
                Return columnTexto23
            End Get
        End Property
        Private columnTexto24 As DataColumn
        Public ReadOnly Property Texto24Column As DataColumn
            Get
                Return columnTexto24
            End Get
        End Property
        Private columnTexto25 As DataColumn
        Public ReadOnly Property Texto25Column As DataColumn
            Get
                Return columnTexto25
            End Get
        End Property
        Private columnTexto26 As DataColumn
        Public ReadOnly Property Texto26Column As DataColumn
            Get
                Return columnTexto26
            End Get
        End Property
        Private columnTexto27 As DataColumn
        Public ReadOnly Property Texto27Column As DataColumn
            Get
                Return columnTexto27
            End Get
        End Property
        Private columnTexto28 As DataColumn
        Public ReadOnly Property Texto28Column As DataColumn
            Get
                Return columnTexto28
            End Get
        End Property
        Private columnTexto29 As DataColumn
        Public ReadOnly Property Texto29Column As DataColumn
            Get
                Return columnTexto29
            End Get
        End Property
        Private columnTexto30 As DataColumn
        Public ReadOnly Property Texto30Column As DataColumn
            Get
                Return columnTexto30
            End Get
        End Property
        Private columnTexto31 As DataColumn
        Public ReadOnly Property Texto31Column As DataColumn
            Get
                Return columnTexto31
            End Get
        End Property
        Private columnTexto32 As DataColumn
        Public ReadOnly Property Texto32Column As DataColumn
            Get
                Return columnTexto32
            End Get
        End Property
        Private columnTexto33 As DataColumn
        Public ReadOnly Property Texto33Column As DataColumn
            Get
                Return columnTexto33
            End Get
        End Property
        Private columnTexto34 As DataColumn
        Public ReadOnly Property Texto34Column As DataColumn
            Get
                Return columnTexto34
            End Get
        End Property
        Private columnTexto35 As DataColumn
        Public ReadOnly Property Texto35Column As DataColumn
            Get
                Return columnTexto35
            End Get
        End Property
        Private columnMemo2 As DataColumn
        Public ReadOnly Property Memo2Column As DataColumn
            Get
                Return columnMemo2
            End Get
        End Property
        Private columnMemo3 As DataColumn
        Public ReadOnly Property Memo3Column As DataColumn
            Get
                Return columnMemo3
            End Get
        End Property
        Private columnMemo4 As DataColumn
        Public ReadOnly Property Memo4Column As DataColumn
            Get
                Return columnMemo4
            End Get
        End Property
        Private columnMemo5 As DataColumn
        Public ReadOnly Property Memo5Column As DataColumn
            Get
                Return columnMemo5
            End Get
        End Property
        Private columnEntero1 As DataColumn
        Public ReadOnly Property Entero1Column As DataColumn
            Get
                Return columnEntero1
            End Get
        End Property
        Private columnEntero2 As DataColumn
        Public ReadOnly Property Entero2Column As DataColumn
            Get
                Return columnEntero2
            End Get
        End Property
        Private columnEntero3 As DataColumn
        Public ReadOnly Property Entero3Column As DataColumn
            Get
                Return columnEntero3
            End Get
        End Property
        Private columnDoble1 As DataColumn
        Public ReadOnly Property Doble1Column As DataColumn
            Get
                Return columnDoble1
            End Get
        End Property
        Private columnDoble2 As DataColumn
        Public ReadOnly Property Doble2Column As DataColumn
            Get
                Return columnDoble2
            End Get
        End Property
        Public Event InformesRowChanging As InformesRowChangeEventHandler
        Public Event InformesRowChanged As InformesRowChangeEventHandler
        Public Event InformesRowDeleting As InformesRowChangeEventHandler
        Public Event InformesRowDeleted As InformesRowChangeEventHandler
        Public Sub New()
            TableName = "Informes"
            BeginInit()
            InitClass()
            EndInit()
        End Sub
        Friend Sub InitVars()
            columnTexto1 = Columns("Texto1")
            columnTexto2 = Columns("Texto2")
            columnTexto3 = Columns("Texto3")
            columnTexto4 = Columns("Texto4")
            columnTexto5 = Columns("Texto5")
            columnTexto6 = Columns("Texto6")
            columnTexto7 = Columns("Texto7")
            columnTexto8 = Columns("Texto8")
            columnTexto9 = Columns("Texto9")
            columnTexto10 = Columns("Texto10")
            columnTexto11 = Columns("Texto11")
            columnTexto12 = Columns("Texto12")
            columnTexto13 = Columns("Texto13")
            columnTexto14 = Columns("Texto14")
            columnTexto15 = Columns("Texto15")
            columnTexto16 = Columns("Texto16")
            columnTexto17 = Columns("Texto17")
            columnTexto18 = Columns("Texto18")
            columnTexto19 = Columns("Texto19")
            columnTexto20 = Columns("Texto20")
            columnNumerico1 = Columns("Numerico1")
            columnNumerico2 = Columns("Numerico2")
            columnNumerico3 = Columns("Numerico3")
            columnNumerico4 = Columns("Numerico4")
            columnNumerico5 = Columns("Numerico5")
            columnNumerico6 = Columns("Numerico6")
            columnNumerico7 = Columns("Numerico7")
            columnNumerico8 = Columns("Numerico8")
            columnNumerico9 = Columns("Numerico9")
            columnNumerico10 = Columns("Numerico10")
            columnNumerico11 = Columns("Numerico11")
            columnNumerico12 = Columns("Numerico12")
            columnNumerico13 = Columns("Numerico13")
            columnNumerico14 = Columns("Numerico14")
            columnNumerico15 = Columns("Numerico15")
            columnNumerico16 = Columns("Numerico16")
            columnNumerico17 = Columns("Numerico17")
            columnNumerico18 = Columns("Numerico18")
            columnNumerico19 = Columns("Numerico19")
            columnNumerico20 = Columns("Numerico20")
            columnMemo1 = Columns("Memo1")
            columnFecha1 = Columns("Fecha1")
            columnFecha2 = Columns("Fecha2")
            columnFecha3 = Columns("Fecha3")
            columnFecha4 = Columns("Fecha4")
            columnFecha5 = Columns("Fecha5")
            columnNumerico21 = Columns("Numerico21")
            columnNumerico22 = Columns("Numerico22")
            columnTexto21 = Columns("Texto21")
            columnTexto22 = Columns("Texto22")
            columnTexto23 = Columns("Texto23")
            columnTexto24 = Columns("Texto24")
            columnTexto25 = Columns("Texto25")
            columnTexto26 = Columns("Texto26")
            columnTexto27 = Columns("Texto27")
            columnTexto28 = Columns("Texto28")
            columnTexto29 = Columns("Texto29")
            columnTexto30 = Columns("Texto30")
            columnTexto31 = Columns("Texto31")
            columnTexto32 = Columns("Texto32")
            columnTexto33 = Columns("Texto33")
            columnTexto34 = Columns("Texto34")
            columnTexto35 = Columns("Texto35")
            columnMemo2 = Columns("Memo2")
            columnMemo3 = Columns("Memo3")
            columnMemo4 = Columns("Memo4")
            columnMemo5 = Columns("Memo5")
            columnEntero1 = Columns("Entero1")
            columnEntero2 = Columns("Entero2")
            columnEntero3 = Columns("Entero3")
            columnDoble1 = Columns("Doble1")
            columnDoble2 = Columns("Doble2")
        End Sub
    End Class

    Partial Public Class InformesRow
    End Class

    Public Delegate Sub InformesRowChangeEventHandler(ByVal sender As Object, ByVal e As InformesRowChangeEvent)

    Public Class InformesRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Property Row As InformesRow
        Public ReadOnly Property Action As DataRowAction
        Public Sub New(ByVal row As InformesRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class ListadosTemporalDataTable
        Private Sub InitClass()
            columnList1 = New DataColumn("List1", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnList1)
            columnList2 = New DataColumn("List2", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnList2)
        End Sub
        Friend Sub InitVars()
            columnList1 = Columns("List1")
            columnList2 = Columns("List2")
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ListadosTemporalRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Type
            Return GetType(ListadosTemporalRow)
        End Function
    End Class

    Partial Public Class ListadosTemporalRow
        Inherits DataRow
        Private tableListadosTemporal As ListadosTemporalDataTable
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableListadosTemporal = CType(Table, ListadosTemporalDataTable)
        End Sub
    End Class

    Public Delegate Sub ListadosTemporalRowChangeEventHandler(ByVal sender As Object, ByVal e As ListadosTemporalRowChangeEvent)

    Public Class ListadosTemporalRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Property Row As ListadosTemporalRow
        Public ReadOnly Property Action As DataRowAction
        Public Sub New(ByVal row As ListadosTemporalRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class SubInformesDataTable
        Private columnTexto1 As DataColumn
        Public ReadOnly Property Texto1Column As DataColumn
            Get
                Return columnTexto1
            End Get
        End Property
        Private columnTexto2 As DataColumn
        Public ReadOnly Property Texto2Column As DataColumn
            Get
                Return columnTexto2
            End Get
        End Property
        Private columnTexto3 As DataColumn
        Public ReadOnly Property Texto3Column As DataColumn
            Get
                Return columnTexto3
            End Get
        End Property
        Private columnTexto4 As DataColumn
        Public ReadOnly Property Texto4Column As DataColumn
            Get
                Return columnTexto4
            End Get
        End Property
        Private columnTexto5 As DataColumn
        Public ReadOnly Property Texto5Column As DataColumn
            Get
                Return columnTexto5
            End Get
        End Property
        Private columnTexto6 As DataColumn
        Public ReadOnly Property Texto6Column As DataColumn
            Get
                Return columnTexto6
            End Get
        End Property
        Private columnTexto7 As DataColumn
        Public ReadOnly Property Texto7Column As DataColumn
            Get
                Return columnTexto7
            End Get
        End Property
        Private columnTexto8 As DataColumn
        Public ReadOnly Property Texto8Column As DataColumn
            Get
                Return columnTexto8
            End Get
        End Property
        Private columnTexto9 As DataColumn
        Public ReadOnly Property Texto9Column As DataColumn
            Get
                Return columnTexto9
            End Get
        End Property
        Private columnTexto10 As DataColumn
        Public ReadOnly Property Texto10Column As DataColumn
            Get
                Return columnTexto10
            End Get
        End Property
        Private columnTexto11 As DataColumn
        Public ReadOnly Property Texto11Column As DataColumn
            Get
                Return columnTexto11
            End Get
        End Property
        Private columnTexto12 As DataColumn
        Public ReadOnly Property Texto12Column As DataColumn
            Get
                Return columnTexto12
            End Get
        End Property
        Private columnTexto13 As DataColumn
        Public ReadOnly Property Texto13Column As DataColumn
            Get
                Return columnTexto13
            End Get
        End Property
        Private columnTexto14 As DataColumn
        Public ReadOnly Property Texto14Column As DataColumn
            Get
                Return columnTexto14
            End Get
        End Property
        Private columnTexto15 As DataColumn
        Public ReadOnly Property Texto15Column As DataColumn
            Get
                Return columnTexto15
            End Get
        End Property
        Private columnTexto16 As DataColumn
        Public ReadOnly Property Texto16Column As DataColumn
            Get
                Return columnTexto16
            End Get
        End Property
        Private columnTexto17 As DataColumn
        Public ReadOnly Property Texto17Column As DataColumn
            Get
                Return columnTexto17
            End Get
        End Property
        Private columnTexto18 As DataColumn
        Public ReadOnly Property Texto18Column As DataColumn
            Get
                Return columnTexto18
            End Get
        End Property
        Private columnTexto19 As DataColumn
        Public ReadOnly Property Texto19Column As DataColumn
            Get
                Return columnTexto19
            End Get
        End Property
        Private columnTexto20 As DataColumn
        Public ReadOnly Property Texto20Column As DataColumn
            Get
                Return columnTexto20
            End Get
        End Property
        Private columnNumerico1 As DataColumn
        Public ReadOnly Property Numerico1Column As DataColumn
            Get
                Return columnNumerico1
            End Get
        End Property
        Private columnNumerico2 As DataColumn
        Public ReadOnly Property Numerico2Column As DataColumn
            Get
                Return columnNumerico2
            End Get
        End Property
        Private columnNumerico3 As DataColumn
        Public ReadOnly Property Numerico3Column As DataColumn
            Get
                Return columnNumerico3
            End Get
        End Property
        Private columnNumerico4 As DataColumn
        Public ReadOnly Property Numerico4Column As DataColumn
            Get
                Return columnNumerico4
            End Get
        End Property
        Private columnNumerico5 As DataColumn
        Public ReadOnly Property Numerico5Column As DataColumn
            Get
                Return columnNumerico5
            End Get
        End Property
        Private columnNumerico6 As DataColumn
        Public ReadOnly Property Numerico6Column As DataColumn
            Get
                Return columnNumerico6
            End Get
        End Property
        Private columnNumerico7 As DataColumn
        Public ReadOnly Property Numerico7Column As DataColumn
            Get
                Return columnNumerico7
            End Get
        End Property
        Private columnNumerico8 As DataColumn
        Public ReadOnly Property Numerico8Column As DataColumn
            Get
                Return columnNumerico8
            End Get
        End Property
        Private columnNumerico9 As DataColumn
        Public ReadOnly Property Numerico9Column As DataColumn
            Get
                Return columnNumerico9
            End Get
        End Property
        Private columnNumerico10 As DataColumn
        Public ReadOnly Property Numerico10Column As DataColumn
            Get
                Return columnNumerico10
            End Get
        End Property
        Private columnNumerico11 As DataColumn
        Public ReadOnly Property Numerico11Column As DataColumn
            Get
                Return columnNumerico11
            End Get
        End Property
        Private columnNumerico12 As DataColumn
        Public ReadOnly Property Numerico12Column As DataColumn
            Get
                Return columnNumerico12
            End Get
        End Property
        Private columnNumerico13 As DataColumn
        Public ReadOnly Property Numerico13Column As DataColumn
            Get
                Return columnNumerico13
            End Get
        End Property
        Private columnNumerico14 As DataColumn
        Public ReadOnly Property Numerico14Column As DataColumn
            Get
                Return columnNumerico14
            End Get
        End Property
        Private columnNumerico15 As DataColumn
        Public ReadOnly Property Numerico15Column As DataColumn
            Get
                Return columnNumerico15
            End Get
        End Property
        Private columnNumerico16 As DataColumn
        Public ReadOnly Property Numerico16Column As DataColumn
            Get
                Return columnNumerico16
            End Get
        End Property
        Private columnNumerico17 As DataColumn
        Public ReadOnly Property Numerico17Column As DataColumn
            Get
                Return columnNumerico17
            End Get
        End Property
        Private columnNumerico18 As DataColumn
        Public ReadOnly Property Numerico18Column As DataColumn
            Get
                Return columnNumerico18
            End Get
        End Property
        Private columnNumerico19 As DataColumn
        Public ReadOnly Property Numerico19Column As DataColumn
            Get
                Return columnNumerico19
            End Get
        End Property
        Private columnNumerico20 As DataColumn
        Public ReadOnly Property Numerico20Column As DataColumn
            Get
                Return columnNumerico20
            End Get
        End Property
        Private columnMemo1 As DataColumn
        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property
        Private columnFecha1 As DataColumn
        Public ReadOnly Property Fecha1Column As DataColumn
            Get
                Return columnFecha1
            End Get
        End Property
        Private columnFecha2 As DataColumn
        Public ReadOnly Property Fecha2Column As DataColumn
            Get
                Return columnFecha2
            End Get
        End Property
        Private columnFecha3 As DataColumn
        Public ReadOnly Property Fecha3Column As DataColumn
            Get
                Return columnFecha3
            End Get
        End Property
        Private columnFecha4 As DataColumn
        Public ReadOnly Property Fecha4Column As DataColumn
            Get
                Return columnFecha4
            End Get
        End Property
        Private columnFecha5 As DataColumn
        Public ReadOnly Property Fecha5Column As DataColumn
            Get
                Return columnFecha5
            End Get
        End Property
        Private columnNumerico21 As DataColumn
        Public ReadOnly Property Numerico21Column As DataColumn
            Get
                Return columnNumerico21
            End Get
        End Property
        Private columnNumerico22 As DataColumn
        Public ReadOnly Property Numerico22Column As DataColumn
            Get
                Return columnNumerico22
            End Get
        End Property
        Private columnTexto21 As DataColumn
        Public ReadOnly Property Texto21Column As DataColumn
            Get
                Return columnTexto21
            End Get
        End Property
        Private columnTexto22 As DataColumn
        Public ReadOnly Property Texto22Column As DataColumn
            Get
                Return columnTexto22
            End Get
        End Property
        Private columnTexto23 As DataColumn
        Public ReadOnly Property Texto23Column As DataColumn
            Get
                Return columnTexto23
            End Get
        End Property
        Private columnTexto24 As DataColumn
        Public ReadOnly Property Texto24Column As DataColumn
            Get
                Return columnTexto24
            End Get
        End Property
        Private columnTexto25 As DataColumn
        Public ReadOnly Property Texto25Column As DataColumn
            Get
                Return columnTexto25
            End Get
        End Property
        Private columnTexto26 As DataColumn
        Public ReadOnly Property Texto26Column As DataColumn
            Get
                Return columnTexto26
            End Get
        End Property
        Private columnTexto27 As DataColumn
        Public ReadOnly Property Texto27Column As DataColumn
            Get
                Return columnTexto27
            End Get
        End Property
        Private columnTexto28 As DataColumn
        Public ReadOnly Property Texto28Column As DataColumn
            Get
                Return columnTexto28
            End Get
        End Property
        Private columnTexto29 As DataColumn
        Public ReadOnly Property Texto29Column As DataColumn
            Get
                Return columnTexto29
            End Get
        End Property
        Private columnTexto30 As DataColumn
        Public ReadOnly Property Texto30Column As DataColumn
            Get
                Return columnTexto30
            End Get
        End Property
        Private columnTexto31 As DataColumn
        Public ReadOnly Property Texto31Column As DataColumn
            Get
                Return columnTexto31
            End Get
        End Property
        Private columnTexto32 As DataColumn
        Public ReadOnly Property Texto32Column As DataColumn
            Get
                Return columnTexto32
            End Get
        End Property
        Private columnTexto33 As DataColumn
        Public ReadOnly Property Texto33Column As DataColumn
            Get
                Return columnTexto33
            End Get
        End Property
        Private columnTexto34 As DataColumn
        Public ReadOnly Property Texto34Column As DataColumn
            Get
                Return columnTexto34
            End Get
        End Property
        Private columnTexto35 As DataColumn
        Public ReadOnly Property Texto35Column As DataColumn
            Get
                Return columnTexto35
            End Get
        End Property
        Private columnMemo2 As DataColumn
        Public ReadOnly Property Memo2Column As DataColumn
            Get
                Return columnMemo2
            End Get
        End Property
        Private columnMemo3 As DataColumn
        Public ReadOnly Property Memo3Column As DataColumn
            Get
                Return columnMemo3
            End Get
        End Property
        Private columnMemo4 As DataColumn
        Public ReadOnly Property Memo4Column As DataColumn
            Get
                Return columnMemo4
            End Get
        End Property
        Private columnMemo5 As DataColumn
        Public ReadOnly Property Memo5Column As DataColumn
            Get
                Return columnMemo5
            End Get
        End Property
        Private columnEntero1 As DataColumn
        Public ReadOnly Property Entero1Column As DataColumn
            Get
                Return columnEntero1
            End Get
        End Property
        Private columnEntero2 As DataColumn
        Public ReadOnly Property Entero2Column As DataColumn
            Get
                Return columnEntero2
            End Get
        End Property
        Private columnEntero3 As DataColumn
        Public ReadOnly Property Entero3Column As DataColumn
            Get
                Return columnEntero3
            End Get
        End Property
        Private columnDoble1 As DataColumn
        Public ReadOnly Property Doble1Column As DataColumn
            Get
                Return columnDoble1
            End Get
        End Property
        Private columnDoble2 As DataColumn
        Public ReadOnly Property Doble2Column As DataColumn
            Get
                Return columnDoble2
            End Get
        End Property
        Public Event SubInformesRowChanging As SubInformesRowChangeEventHandler
        Public Event SubInformesRowChanged As SubInformesRowChangeEventHandler
        Public Event SubInformesRowDeleting As SubInformesRowChangeEventHandler
        Public Event SubInformesRowDeleted As SubInformesRowChangeEventHandler
        Public Sub New()
            TableName = "SubInformes"
            BeginInit()
            InitClass()
            EndInit()
        End Sub
        Friend Sub InitVars()
            columnTexto1 = Columns("Texto1")
            columnTexto2 = Columns("Texto2")
            columnTexto3 = Columns("Texto3")
            columnTexto4 = Columns("Texto4")
            columnTexto5 = Columns("Texto5")
            columnTexto6 = Columns("Texto6")
            columnTexto7 = Columns("Texto7")
            columnTexto8 = Columns("Texto8")
            columnTexto9 = Columns("Texto9")
            columnTexto10 = Columns("Texto10")
            columnTexto11 = Columns("Texto11")
            columnTexto12 = Columns("Texto12")
            columnTexto13 = Columns("Texto13")
            columnTexto14 = Columns("Texto14")
            columnTexto15 = Columns("Texto15")
            columnTexto16 = Columns("Texto16")
            columnTexto17 = Columns("Texto17")
            columnTexto18 = Columns("Texto18")
            columnTexto19 = Columns("Texto19")
            columnTexto20 = Columns("Texto20")
            columnNumerico1 = Columns("Numerico1")
            columnNumerico2 = Columns("Numerico2")
            columnNumerico3 = Columns("Numerico3")
            columnNumerico4 = Columns("Numerico4")
            columnNumerico5 = Columns("Numerico5")
            columnNumerico6 = Columns("Numerico6")
            columnNumerico7 = Columns("Numerico7")
            columnNumerico8 = Columns("Numerico8")
            columnNumerico9 = Columns("Numerico9")
            columnNumerico10 = Columns("Numerico10")
            columnNumerico11 = Columns("Numerico11")
            columnNumerico12 = Columns("Numerico12")
            columnNumerico13 = Columns("Numerico13")
            columnNumerico14 = Columns("Numerico14")
            columnNumerico15 = Columns("Numerico15")
            columnNumerico16 = Columns("Numerico16")
            columnNumerico17 = Columns("Numerico17")
            columnNumerico18 = Columns("Numerico18")
            columnNumerico19 = Columns("Numerico19")
            columnNumerico20 = Columns("Numerico20")
            columnMemo1 = Columns("Memo1")
            columnFecha1 = Columns("Fecha1")
            columnFecha2 = Columns("Fecha2")
            columnFecha3 = Columns("Fecha3")
            columnFecha4 = Columns("Fecha4")
            columnFecha5 = Columns("Fecha5")
            columnNumerico21 = Columns("Numerico21")
            columnNumerico22 = Columns("Numerico22")
            columnTexto21 = Columns("Texto21")
            columnTexto22 = Columns("Texto22")
            columnTexto23 = Columns("Texto23")
            columnTexto24 = Columns("Texto24")
            columnTexto25 = Columns("Texto25")
            columnTexto26 = Columns("Texto26")
            columnTexto27 = Columns("Texto27")
            columnTexto28 = Columns("Texto28")
            columnTexto29 = Columns("Texto29")
            columnTexto30 = Columns("Texto30")
            columnTexto31 = Columns("Texto31")
            columnTexto32 = Columns("Texto32")
            columnTexto33 = Columns("Texto33")
            columnTexto34 = Columns("Texto34")
            columnTexto35 = Columns("Texto35")
            columnMemo2 = Columns("Memo2")
            columnMemo3 = Columns("Memo3")
            columnMemo4 = Columns("Memo4")
            columnMemo5 = Columns("Memo5")
            columnEntero1 = Columns("Entero1")
            columnEntero2 = Columns("Entero2")
            columnEntero3 = Columns("Entero3")
            columnDoble1 = Columns("Doble1")
            columnDoble2 = Columns("Doble2")
        End Sub
    End Class

    Partial Public Class SubInformesRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableSubInformes = CType(Table, SubInformesDataTable)
        End Sub
    End Class

    Public Delegate Sub SubInformesRowChangeEventHandler(ByVal sender As Object, ByVal e As SubInformesRowChangeEvent)

    Public Class SubInformesRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Property Row As SubInformesRow
        Public ReadOnly Property Action As DataRowAction
        Public Sub New(ByVal row As SubInformesRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public ReadOnly Property Informes As New InformesDataTable
    Public ReadOnly Property ListadosTemporal As New ListadosTemporalDataTable
    Public ReadOnly Property SubInformes As New SubInformesDataTable
    Public Sub New()
        Tables.AddRange(New DataTable() {Informes, ListadosTemporal, SubInformes})
    End Sub
End Class
