' What the typed data set of the listings lacks (its .xsd and the body of its designer file are not in this
' repository; InformesDataSet.*.Designer.vb hold its tables and rows): the data set with its tables Informes,
' SubInformes and ListadosTemporal, named as the report tables of Informes.accdb, and the constructors, columns,
' events and rows that the pieces name and no file holds.
Partial Public Class InformesDataSet

    ''' <summary>
    ''' Builds the data set by hand: it names it and adds the three typed tables. InformesDataTable
    ''' and SubInformesDataTable set their TableName in their own constructors. Each table must
    ''' carry the name its property below looks up, and adding two tables with the same name would
    ''' throw DuplicateNameException.
    ''' </summary>
    Public Sub New()
        DataSetName = "InformesDataSet"
        ' The order of the Add calls fixes the indexes in Tables: Informes 0, SubInformes 1,
        ' ListadosTemporal 2.
        Tables.Add(New InformesDataTable())
        Tables.Add(New SubInformesDataTable())
        Tables.Add(New ListadosTemporalDataTable())
    End Sub

    ''' <summary>
    ''' Looks the table up by name on every call rather than caching it. If no table named Informes
    ''' is in Tables, the indexer yields Nothing, and so does this property.
    ''' </summary>
    Public ReadOnly Property Informes As InformesDataTable
        Get
            Return CType(Tables("Informes"), InformesDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Same lookup for SubInformes. The CType throws InvalidCastException if a table of that name
    ''' exists but is a plain DataTable.
    ''' </summary>
    Public ReadOnly Property SubInformes As SubInformesDataTable
        Get
            Return CType(Tables("SubInformes"), SubInformesDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing unless a table with the name ListadosTemporal has been added.
    ''' </summary>
    Public ReadOnly Property ListadosTemporal As ListadosTemporalDataTable
        Get
            Return CType(Tables("ListadosTemporal"), ListadosTemporalDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Handler signature for the row events of InformesDataTable: the sender plus an event object
    ''' holding the row and what was done to it.
    ''' </summary>
    Public Delegate Sub InformesRowChangeEventHandler(ByVal sender As Object, ByVal e As InformesRowChangeEvent)

    ''' <summary>
    ''' The event data is fixed at construction. Row and Action are read-only auto-properties, so a
    ''' handler sees the row and DataRowAction it was created with and cannot replace them.
    ''' </summary>
    Public Class InformesRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Property Row As InformesRow
        Public ReadOnly Property Action As DataRowAction
        Public Sub New(ByVal row As InformesRow, ByVal action As DataRowAction)
            ' Me. is required because VB names ignore case, so the bare name row here means the
            ' parameter, and Row = row would assign the parameter to itself.
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    ''' <summary>
    ''' Same pattern for SubInformes rows, with Row typed SubInformesRow.
    ''' </summary>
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

    ''' <summary>
    ''' Third copy, for ListadosTemporal rows.
    ''' </summary>
    Public Delegate Sub ListadosTemporalRowChangeEventHandler(ByVal sender As Object, ByVal e As ListadosTemporalRowChangeEvent)

    Public Class ListadosTemporalRowChangeEvent
        Inherits EventArgs
        ''' <summary>
        ''' Row is typed ListadosTemporalRow, so a handler can use it without a cast.
        ''' </summary>
        Public ReadOnly Property Row As ListadosTemporalRow
        Public ReadOnly Property Action As DataRowAction
        Public Sub New(ByVal row As ListadosTemporalRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class InformesDataTable
        ''' <summary>
        ''' Backing fields for 72 columns in six runs: Doble1-2, Entero1-3, Fecha1-5, Memo1-5,
        ''' Numerico1-22 and Texto1-35. The Column properties below return these fields unchanged,
        ''' so each stays Nothing until the table's initialisation stores its DataColumn.
        ''' </summary>
        Private columnDoble1 As DataColumn
        Private columnDoble2 As DataColumn
        Private columnEntero1 As DataColumn
        Private columnEntero2 As DataColumn
        Private columnEntero3 As DataColumn
        Private columnFecha1 As DataColumn
        Private columnFecha2 As DataColumn
        Private columnFecha3 As DataColumn
        Private columnFecha4 As DataColumn
        Private columnFecha5 As DataColumn
        Private columnMemo1 As DataColumn
        Private columnMemo2 As DataColumn
        Private columnMemo3 As DataColumn
        Private columnMemo4 As DataColumn
        Private columnMemo5 As DataColumn
        Private columnNumerico1 As DataColumn
        Private columnNumerico2 As DataColumn
        Private columnNumerico3 As DataColumn
        Private columnNumerico4 As DataColumn
        Private columnNumerico5 As DataColumn
        Private columnNumerico6 As DataColumn
        Private columnNumerico7 As DataColumn
        Private columnNumerico8 As DataColumn
        Private columnNumerico9 As DataColumn
        Private columnNumerico10 As DataColumn
        Private columnNumerico11 As DataColumn
        Private columnNumerico12 As DataColumn
        Private columnNumerico13 As DataColumn
        Private columnNumerico14 As DataColumn
        Private columnNumerico15 As DataColumn
        Private columnNumerico16 As DataColumn
        Private columnNumerico17 As DataColumn
        Private columnNumerico18 As DataColumn
        Private columnNumerico19 As DataColumn
        Private columnNumerico20 As DataColumn
        Private columnNumerico21 As DataColumn
        Private columnNumerico22 As DataColumn
        ''' <summary>
        ''' No Column property below returns Doble, Entero, Memo2-Memo5 or Texto24-Texto35. If those
        ''' columns exist, they are reached by name, for example Columns("Texto34").
        ''' </summary>
        Private columnTexto1 As DataColumn
        Private columnTexto2 As DataColumn
        Private columnTexto3 As DataColumn
        Private columnTexto4 As DataColumn
        Private columnTexto5 As DataColumn
        Private columnTexto6 As DataColumn
        Private columnTexto7 As DataColumn
        Private columnTexto8 As DataColumn
        Private columnTexto9 As DataColumn
        Private columnTexto10 As DataColumn
        Private columnTexto11 As DataColumn
        Private columnTexto12 As DataColumn
        Private columnTexto13 As DataColumn
        Private columnTexto14 As DataColumn
        Private columnTexto15 As DataColumn
        Private columnTexto16 As DataColumn
        Private columnTexto17 As DataColumn
        Private columnTexto18 As DataColumn
        Private columnTexto19 As DataColumn
        Private columnTexto20 As DataColumn
        Private columnTexto21 As DataColumn
        Private columnTexto22 As DataColumn
        Private columnTexto23 As DataColumn
        Private columnTexto24 As DataColumn
        Private columnTexto25 As DataColumn
        Private columnTexto26 As DataColumn
        Private columnTexto27 As DataColumn
        Private columnTexto28 As DataColumn
        Private columnTexto29 As DataColumn
        Private columnTexto30 As DataColumn
        Private columnTexto31 As DataColumn
        Private columnTexto32 As DataColumn
        Private columnTexto33 As DataColumn
        Private columnTexto34 As DataColumn
        Private columnTexto35 As DataColumn

        ''' <summary>
        ''' All four events use InformesRowChangeEventHandler, so every handler gets the sender and
        ''' an InformesRowChangeEvent with the row and its DataRowAction.
        ''' </summary>
        Public Event InformesRowChanging As InformesRowChangeEventHandler
        Public Event InformesRowChanged As InformesRowChangeEventHandler
        Public Event InformesRowDeleting As InformesRowChangeEventHandler
        Public Event InformesRowDeleted As InformesRowChangeEventHandler

        ''' <summary>
        ''' TableName is set first because InformesDataSet.Informes finds this table by that name.
        ''' BeginInit and EndInit bracket InitClass, so the DataTable treats the column setup as one
        ''' initialisation that is completed at EndInit.
        ''' </summary>
        Public Sub New()
            TableName = "Informes"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Plain getters over the fields above. Typed code can write row(table.Fecha1Column)
        ''' instead of a string column name that would only fail at run time when misspelt.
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
        ''' <summary>
        ''' Memo1 is the one Memo column with a getter here; Memo2 to Memo5 have fields only.
        ''' </summary>
        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property
        ''' <summary>
        ''' Numerico1Column to Numerico22Column follow, covering the whole Numerico run, whereas
        ''' SubInformesDataTable starts its Numerico getters at 13.
        ''' </summary>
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
        ''' <summary>
        ''' The Texto getters here stop at Texto23, while the Texto fields run to Texto35.
        ''' </summary>
        Public ReadOnly Property Texto1Column As DataColumn
            Get
                Return columnTexto1
            End Get
        End Property
        Public ReadOnly Property Texto2Column As DataColumn
            Get
                Return columnTexto2
            End Get
        End Property
        Public ReadOnly Property Texto3Column As DataColumn
            Get
                Return columnTexto3
            End Get
        End Property
        Public ReadOnly Property Texto4Column As DataColumn
            Get
                Return columnTexto4
            End Get
        End Property
        Public ReadOnly Property Texto5Column As DataColumn
            Get
                Return columnTexto5
            End Get
        End Property
        Public ReadOnly Property Texto6Column As DataColumn
            Get
                Return columnTexto6
            End Get
        End Property
        Public ReadOnly Property Texto7Column As DataColumn
            Get
                Return columnTexto7
            End Get
        End Property
        Public ReadOnly Property Texto8Column As DataColumn
            Get
                Return columnTexto8
            End Get
        End Property
        Public ReadOnly Property Texto9Column As DataColumn
            Get
                Return columnTexto9
            End Get
        End Property
        Public ReadOnly Property Texto10Column As DataColumn
            Get
                Return columnTexto10
            End Get
        End Property
        Public ReadOnly Property Texto11Column As DataColumn
            Get
                Return columnTexto11
            End Get
        End Property
        Public ReadOnly Property Texto12Column As DataColumn
            Get
                Return columnTexto12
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
    End Class

    Partial Public Class SubInformesDataTable
        ''' <summary>
        ''' Mirrors the 72 fields of InformesDataTable, run for run. The getters below expose a
        ''' different subset of them.
        ''' </summary>
        Private columnDoble1 As DataColumn
        Private columnDoble2 As DataColumn
        Private columnEntero1 As DataColumn
        Private columnEntero2 As DataColumn
        Private columnEntero3 As DataColumn
        Private columnFecha1 As DataColumn
        Private columnFecha2 As DataColumn
        Private columnFecha3 As DataColumn
        Private columnFecha4 As DataColumn
        Private columnFecha5 As DataColumn
        Private columnMemo1 As DataColumn
        Private columnMemo2 As DataColumn
        Private columnMemo3 As DataColumn
        Private columnMemo4 As DataColumn
        Private columnMemo5 As DataColumn
        Private columnNumerico1 As DataColumn
        Private columnNumerico2 As DataColumn
        Private columnNumerico3 As DataColumn
        Private columnNumerico4 As DataColumn
        Private columnNumerico5 As DataColumn
        Private columnNumerico6 As DataColumn
        Private columnNumerico7 As DataColumn
        Private columnNumerico8 As DataColumn
        Private columnNumerico9 As DataColumn
        Private columnNumerico10 As DataColumn
        Private columnNumerico11 As DataColumn
        Private columnNumerico12 As DataColumn
        Private columnNumerico13 As DataColumn
        Private columnNumerico14 As DataColumn
        Private columnNumerico15 As DataColumn
        Private columnNumerico16 As DataColumn
        Private columnNumerico17 As DataColumn
        Private columnNumerico18 As DataColumn
        Private columnNumerico19 As DataColumn
        Private columnNumerico20 As DataColumn
        Private columnNumerico21 As DataColumn
        Private columnNumerico22 As DataColumn
        Private columnTexto1 As DataColumn
        Private columnTexto2 As DataColumn
        Private columnTexto3 As DataColumn
        Private columnTexto4 As DataColumn
        Private columnTexto5 As DataColumn
        Private columnTexto6 As DataColumn
        Private columnTexto7 As DataColumn
        Private columnTexto8 As DataColumn
        Private columnTexto9 As DataColumn
        Private columnTexto10 As DataColumn
        Private columnTexto11 As DataColumn
        Private columnTexto12 As DataColumn
        Private columnTexto13 As DataColumn
        Private columnTexto14 As DataColumn
        Private columnTexto15 As DataColumn
        Private columnTexto16 As DataColumn
        Private columnTexto17 As DataColumn
        Private columnTexto18 As DataColumn
        Private columnTexto19 As DataColumn
        Private columnTexto20 As DataColumn
        Private columnTexto21 As DataColumn
        Private columnTexto22 As DataColumn
        Private columnTexto23 As DataColumn
        Private columnTexto24 As DataColumn
        Private columnTexto25 As DataColumn
        Private columnTexto26 As DataColumn
        Private columnTexto27 As DataColumn
        Private columnTexto28 As DataColumn
        Private columnTexto29 As DataColumn
        Private columnTexto30 As DataColumn
        Private columnTexto31 As DataColumn
        Private columnTexto32 As DataColumn
        Private columnTexto33 As DataColumn
        Private columnTexto34 As DataColumn
        Private columnTexto35 As DataColumn

        ''' <summary>
        ''' Typed with SubInformesRowChangeEventHandler, so handlers receive a SubInformesRow and
        ''' not the Informes row type.
        ''' </summary>
        Public Event SubInformesRowChanging As SubInformesRowChangeEventHandler
        Public Event SubInformesRowChanged As SubInformesRowChangeEventHandler
        Public Event SubInformesRowDeleting As SubInformesRowChangeEventHandler
        Public Event SubInformesRowDeleted As SubInformesRowChangeEventHandler

        ''' <summary>
        ''' Same initialisation order as InformesDataTable. SubInformes is the name that
        ''' InformesDataSet.SubInformes looks up.
        ''' </summary>
        Public Sub New()
            TableName = "SubInformes"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Getters here cover Entero1-3, Fecha1-5, Memo1-5, Numerico13-22 and Texto21-35. Entero,
        ''' Memo2-5 and Texto24-35 have getters here but not on InformesDataTable. Numerico1-12 and
        ''' Texto1-20 have getters there but not here.
        ''' </summary>
        Public ReadOnly Property Entero1Column As DataColumn
            Get
                Return columnEntero1
            End Get
        End Property
        Public ReadOnly Property Entero2Column As DataColumn
            Get
                Return columnEntero2
            End Get
        End Property
        Public ReadOnly Property Entero3Column As DataColumn
            Get
                Return columnEntero3
            End Get
        End Property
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
        ''' <summary>
        ''' All five Memo columns have getters on this table.
        ''' </summary>
        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property
        Public ReadOnly Property Memo2Column As DataColumn
            Get
                Return columnMemo2
            End Get
        End Property
        Public ReadOnly Property Memo3Column As DataColumn
            Get
                Return columnMemo3
            End Get
        End Property
        Public ReadOnly Property Memo4Column As DataColumn
            Get
                Return columnMemo4
            End Get
        End Property
        Public ReadOnly Property Memo5Column As DataColumn
            Get
                Return columnMemo5
            End Get
        End Property
        ''' <summary>
        ''' Numerico getters begin at 13; Numerico1 to Numerico12 keep their fields but have no
        ''' getter.
        ''' </summary>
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
        ''' <summary>
        ''' Texto getters run from Texto21 to Texto35. They overlap InformesDataTable only at
        ''' Texto21 to Texto23.
        ''' </summary>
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
        ''' <summary>
        ''' Texto35 ends the run, so every Texto field from 21 upward has a getter on this table.
        ''' </summary>
        Public ReadOnly Property Texto35Column As DataColumn
            Get
                Return columnTexto35
            End Get
        End Property
    End Class

    Partial Public Class SubInformesRow
        ''' <summary>
        ''' Rows are built from the DataRowBuilder the table passes when it creates a row. Friend
        ''' keeps this constructor out of reach of other assemblies. The owning table is cached,
        ''' typed, in tableSubInformes.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Table is the owning table set by MyBase.New. The CType throws InvalidCastException
            ' if the row belongs to any other table type.
            tableSubInformes = CType(Table, SubInformesDataTable)
        End Sub
    End Class

    ' The list table's columns List1 and List2, and its row.
    Partial Public Class ListadosTemporalDataTable
        ''' <summary>
        ''' Creates both columns as String and keeps each DataColumn that Columns.Add returns in its
        ''' field. Running it on a table that already holds List1 throws DuplicateNameException.
        ''' </summary>
        Private Sub InitClass()
            columnList1 = Columns.Add("List1", GetType(String))
            ' AllowDBNull defaults to True, so rows may leave List1 or List2 empty as DBNull.
            columnList2 = Columns.Add("List2", GetType(String))
        End Sub

        ''' <summary>
        ''' Rebinds the fields to columns already in the table and adds none. If a name used here is
        ''' not found, Columns(name) yields Nothing and the field becomes Nothing, so these names
        ''' must match InitClass.
        ''' </summary>
        Friend Sub InitVars()
            columnList1 = Columns("List1")
            columnList2 = Columns("List2")
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of the list table. Unlike SubInformesRow, it keeps no typed reference to its
    ''' table, so columns are read by name, for example row("List1").
    ''' </summary>
    Public Class ListadosTemporalRow
        Inherits DataRow
        ''' <summary>
        ''' Only forwards the builder to DataRow. Being Friend, it cannot be called from outside
        ''' this assembly, and rows come from the table with a DataRowBuilder.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class
