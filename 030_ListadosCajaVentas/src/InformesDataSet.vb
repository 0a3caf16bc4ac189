' What the typed data set of the listings lacks (its .xsd and the body of its designer file are not in this
' repository; InformesDataSet.*.Designer.vb hold its tables and rows): the data set with its tables Informes,
' SubInformes, SubInformes2 and ListadosTemporal, named as the report tables of Informes.accdb, and the
' constructors, columns, events and list table that the pieces name and no file holds. Its column names come from
' the hidden lookups of the pieces (Protection.StringDecoder, StringTable).
Partial Public Class InformesDataSet

    ''' <summary>
    ''' Builds the data set with its four report tables, adding them in a fixed order so that
    ''' Informes is at index 0, SubInformes at 1, SubInformes2 at 2 and ListadosTemporal at 3. Each
    ''' table's constructor sets its own TableName, and that name is the only key the four
    ''' properties below use to find it again. Tables.Add rejects a table whose name is already in
    ''' the collection, so every table class must keep a distinct TableName or this constructor
    ''' throws.
    ''' </summary>
    Public Sub New()
        ' DataSetName is the name ADO.NET uses as the root element when the set is written or read
        ' as XML. Changing it changes the element name that any saved XML of this set must carry.
        DataSetName = "InformesDataSet"
        ' Each Add creates a fresh, empty table through its parameterless constructor, so a new
        ' InformesDataSet always starts with no rows in any of the four tables.
        Tables.Add(New InformesDataTable())
        Tables.Add(New SubInformesDataTable())
        Tables.Add(New SubInformes2DataTable())
        Tables.Add(New ListadosTemporalDataTable())
    End Sub

    ''' <summary>
    ''' Typed access to the Informes table. The table is looked up by name on every call rather than
    ''' kept in a field, so the result always reflects the table currently held in Tables under that
    ''' name.
    ''' </summary>
    Public ReadOnly Property Informes As InformesDataTable
        Get
            ' The key "Informes" must match the TableName set in InformesDataTable's constructor.
            ' If the two ever differ, Tables(...) finds nothing and returns Nothing, and CType of
            ' Nothing stays Nothing, so callers get a null reference rather than an error at this
            ' point.
            Return CType(Tables("Informes"), InformesDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Typed access to the SubInformes table, found by the same name lookup as Informes, with the
    ''' same result of Nothing if the name is not present.
    ''' </summary>
    Public ReadOnly Property SubInformes As SubInformesDataTable
        Get
            ' The key "SubInformes" must match the TableName set in SubInformesDataTable's
            ' constructor. This string is not the same as "SubInformes2", so each property
            ' resolves to its own table.
            Return CType(Tables("SubInformes"), SubInformesDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Typed access to the SubInformes2 table. This table exposes fewer columns than the other two
    ''' report tables, so code written against Informes or SubInformes cannot be pointed here
    ''' without checking each column it uses.
    ''' </summary>
    Public ReadOnly Property SubInformes2 As SubInformes2DataTable
        Get
            ' The key "SubInformes2" must match the TableName set in SubInformes2DataTable's
            ' constructor. If it does not, this property returns Nothing instead of throwing.
            Return CType(Tables("SubInformes2"), SubInformes2DataTable)
        End Get
    End Property

    ''' <summary>
    ''' Typed access to the two-column ListadosTemporal table. Unlike the three report tables, its
    ''' columns are added directly in its own constructor, further down in this file.
    ''' </summary>
    Public ReadOnly Property ListadosTemporal As ListadosTemporalDataTable
        Get
            ' The key "ListadosTemporal" must match the TableName assigned in
            ' ListadosTemporalDataTable's constructor.
            Return CType(Tables("ListadosTemporal"), ListadosTemporalDataTable)
        End Get
    End Property

    ''' <summary>
    ''' This is the handler signature for the four Informes row events. A handler receives the
    ''' sending table and an InformesRowChangeEvent that carries the typed row and the action
    ''' applied to it.
    ''' </summary>
    Public Delegate Sub InformesRowChangeEventHandler(ByVal sender As Object, ByVal e As InformesRowChangeEvent)

    ''' <summary>
    ''' Event data for the Informes row events. Both of its values are fixed when the object is
    ''' created and cannot change afterwards, so every handler of one event sees the same row and
    ''' action.
    ''' </summary>
    Public Class InformesRowChangeEvent
        Inherits EventArgs
        ''' <summary>
        ''' The row is typed as InformesRow, so a handler can read it without a cast. This read-only
        ''' auto property can only be assigned inside the constructor below.
        ''' </summary>
        Public ReadOnly Property Row As InformesRow
        ''' <summary>
        ''' The DataRowAction that was applied to the row, for example Add, Change or Delete.
        ''' Handlers can branch on this value to tell the kinds of change apart.
        ''' </summary>
        Public ReadOnly Property Action As DataRowAction
        ''' <summary>
        ''' Stores both arguments exactly as given, with no check for Nothing. A Nothing row passed
        ''' in here reaches every handler as Nothing.
        ''' </summary>
        Public Sub New(ByVal row As InformesRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class InformesDataTable
        ''' <summary>
        ''' The Informes table declares four typed events: Changing, Changed, Deleting and Deleted.
        ''' This file only declares them; a handler attached to one of them runs only when code
        ''' raises that event.
        ''' </summary>
        Public Event InformesRowChanging As InformesRowChangeEventHandler
        Public Event InformesRowChanged As InformesRowChangeEventHandler
        Public Event InformesRowDeleting As InformesRowChangeEventHandler
        Public Event InformesRowDeleted As InformesRowChangeEventHandler

        ''' <summary>
        ''' Sets the table name first and then builds the table inside a BeginInit/EndInit pair. A
        ''' bare New InformesDataTable() therefore produces a fully formed, empty table that is
        ''' ready to be added to the data set.
        ''' </summary>
        Public Sub New()
            ' TableName is set before anything else, so the name is already in place when the data
            ' set's constructor adds the table. It is also the name the Informes property later
            ' looks up.
            TableName = "Informes"
            ' BeginInit and EndInit bracket InitClass as one initialization step, following
            ' DataTable's ISupportInitialize pattern. EndInit must always follow BeginInit, which
            ' is why the two calls are paired here around InitClass.
            BeginInit()
            ' InitClass runs between BeginInit and EndInit. The column properties below return
            ' fields that it is the only call here in a position to set, so it must run before any
            ' of those properties are used.
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Each ...Column property returns its backing field exactly as it is, with no lookup by
        ''' name and no check for Nothing. In this part of the class Informes exposes 75 of them:
        ''' Doble 1–2, Entero 1–3, Fecha 1–5, Memo 1–5, Numerico 1–22 and Texto 1–38.
        ''' </summary>
        Public ReadOnly Property Doble1Column As DataColumn
            Get
                Return columnDoble1
            End Get
        End Property
        Public ReadOnly Property Doble2Column As DataColumn
            Get
                Return columnDoble2
            End Get
        End Property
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
        ''' <summary>
        ''' The Fecha columns run from 1 to 5 in every report table of this set. SubInformes2
        ''' carries all five of them as well, even though it drops the Doble and Entero columns.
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
        ''' The Memo columns run from 1 to 5 here and in SubInformes. SubInformes2 exposes only
        ''' Memo1, so any code that copies Memo2 to Memo5 between tables has to skip SubInformes2.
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
        ''' The Numerico columns run from 1 to 22, and this is the one group whose range is the same
        ''' in all three report tables. A row of numbers can therefore move between them by column
        ''' name without any remapping.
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
        ''' The Texto columns run from 1 to 38 in Informes, against 1 to 35 in SubInformes and 17 to
        ''' 24 in SubInformes2. Texto36 to Texto38 exist only in this table.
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
        Public ReadOnly Property Texto36Column As DataColumn
            Get
                Return columnTexto36
            End Get
        End Property
        Public ReadOnly Property Texto37Column As DataColumn
            Get
                Return columnTexto37
            End Get
        End Property
        ''' <summary>
        ''' Texto38 is the last column property of Informes. A column property added here also needs
        ''' its backing field to be assigned during construction; otherwise the new property returns
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Texto38Column As DataColumn
            Get
                Return columnTexto38
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This is the handler signature for the SubInformes row events. It mirrors
    ''' InformesRowChangeEventHandler but carries SubInformesRow, so handlers get this table's typed
    ''' row.
    ''' </summary>
    Public Delegate Sub SubInformesRowChangeEventHandler(ByVal sender As Object, ByVal e As SubInformesRowChangeEvent)

    ''' <summary>
    ''' Event data for the SubInformes row events. It has the same shape as InformesRowChangeEvent,
    ''' and both values are fixed at construction.
    ''' </summary>
    Public Class SubInformesRowChangeEvent
        Inherits EventArgs
        ''' <summary>
        ''' The typed SubInformesRow affected by the change. Like the Action below, it is a
        ''' read-only auto property assigned only in the constructor.
        ''' </summary>
        Public ReadOnly Property Row As SubInformesRow
        Public ReadOnly Property Action As DataRowAction
        ''' <summary>
        ''' Keeps the row and the action exactly as passed, with no check on either value.
        ''' </summary>
        Public Sub New(ByVal row As SubInformesRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class SubInformesDataTable
        ''' <summary>
        ''' SubInformes declares the same four events as Informes: Changing, Changed, Deleting and
        ''' Deleted. A handler attached to one of them runs only when that event is raised.
        ''' </summary>
        Public Event SubInformesRowChanging As SubInformesRowChangeEventHandler
        Public Event SubInformesRowChanged As SubInformesRowChangeEventHandler
        Public Event SubInformesRowDeleting As SubInformesRowChangeEventHandler
        Public Event SubInformesRowDeleted As SubInformesRowChangeEventHandler

        ''' <summary>
        ''' Built in the same order as InformesDataTable: the name first, then InitClass inside
        ''' BeginInit/EndInit. The table exists fully formed before the data set adds it.
        ''' </summary>
        Public Sub New()
            ' The name "SubInformes" is what the SubInformes property of the data set looks up.
            TableName = "SubInformes"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' In this part SubInformes exposes 72 column properties: Doble 1–2, Entero 1–3, Fecha 1–5,
        ''' Memo 1–5, Numerico 1–22 and Texto 1–35. The names and order match Informes up to
        ''' Texto35.
        ''' </summary>
        Public ReadOnly Property Doble1Column As DataColumn
            Get
                Return columnDoble1
            End Get
        End Property
        Public ReadOnly Property Doble2Column As DataColumn
            Get
                Return columnDoble2
            End Get
        End Property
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
        ''' The Texto columns stop at Texto35 here, three short of Informes. Code that fills both
        ''' tables from one loop must bound the Texto index to 35 for this table.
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
        ''' Texto35 is the last column property of SubInformes.
        ''' </summary>
        Public ReadOnly Property Texto35Column As DataColumn
            Get
                Return columnTexto35
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This is the handler signature for the SubInformes2 row events, and it carries the typed
    ''' SubInformes2Row.
    ''' </summary>
    Public Delegate Sub SubInformes2RowChangeEventHandler(ByVal sender As Object, ByVal e As SubInformes2RowChangeEvent)

    ''' <summary>
    ''' Event data for the SubInformes2 row events, with the row and action fixed at construction
    ''' just as in the other two event classes.
    ''' </summary>
    Public Class SubInformes2RowChangeEvent
        Inherits EventArgs
        Public ReadOnly Property Row As SubInformes2Row
        Public ReadOnly Property Action As DataRowAction
        ''' <summary>
        ''' Stores the typed row and the action without checking either of them.
        ''' </summary>
        Public Sub New(ByVal row As SubInformes2Row, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class SubInformes2DataTable
        ''' <summary>
        ''' SubInformes2 declares only the Changing and Changed events, with no Deleting or Deleted
        ''' event. Code that listens for deletions on the other two report tables has no typed
        ''' counterpart on this one.
        ''' </summary>
        Public Event SubInformes2RowChanging As SubInformes2RowChangeEventHandler
        Public Event SubInformes2RowChanged As SubInformes2RowChangeEventHandler

        ''' <summary>
        ''' Follows the same order as the other report tables: the name, then BeginInit, InitClass
        ''' and EndInit. "SubInformes2" is the key its data set property uses.
        ''' </summary>
        Public Sub New()
            TableName = "SubInformes2"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' SubInformes2 exposes 36 column properties: Fecha 1–5, Memo1, Numerico 1–22 and Texto
        ''' 17–24. It has no Doble, Entero or Texto 1–16 column, so a property that the other tables
        ''' have may simply not exist on this class.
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
        ''' Memo1 is the only Memo column that this table exposes.
        ''' </summary>
        Public ReadOnly Property Memo1Column As DataColumn
            Get
                Return columnMemo1
            End Get
        End Property
        ''' <summary>
        ''' The full Numerico 1–22 range is present here, just as in Informes and SubInformes.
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
        ''' The Texto columns start at 17 rather than 1. Counting the eight columns 17 to 24 gives
        ''' 24 − 17 + 1 = 8, and their names keep the same numbers as the matching columns in the
        ''' other report tables.
        ''' </summary>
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
        ''' <summary>
        ''' Texto24 is the last column property of SubInformes2.
        ''' </summary>
        Public ReadOnly Property Texto24Column As DataColumn
            Get
                Return columnTexto24
            End Get
        End Property
    End Class

    Partial Public Class SubInformes2Row
        ''' <summary>
        ''' DataRow's constructor takes a DataRowBuilder, so a SubInformes2Row is only created
        ''' through its table's row factory and never directly with New. Friend access keeps that
        ''' construction inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            ' The base constructor attaches the row to the table the builder carries, and that is
            ' what makes Table valid on the next line.
            MyBase.New(rb)
            ' Keeps a typed reference to the owning table so the row's members can reach its
            ' columns without casting each time. The cast throws InvalidCastException if the
            ' builder belongs to a table of any other type.
            tableSubInformes2 = CType(Table, SubInformes2DataTable)
        End Sub
    End Class

    Partial Public Class ListadosTemporalRow
        ''' <summary>
        ''' Same pattern as SubInformes2Row: the row is only built from a DataRowBuilder, which
        ''' ListadosTemporalDataTable.NewRowFromBuilder supplies.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Stores the owning table as a ListadosTemporalDataTable. This succeeds because
            ' NewRowFromBuilder below only creates rows for that table type.
            tableListadosTemporal = CType(Table, ListadosTemporalDataTable)
        End Sub
    End Class

    ' The list table that ListadosTemporalRow reads (List1, List2).
    Partial Public Class ListadosTemporalDataTable
        Inherits TypedTableBase(Of ListadosTemporalRow)

        ''' <summary>
        ''' Unlike the three report tables, this constructor adds its columns directly, with no
        ''' BeginInit, InitClass or EndInit. After it runs, the table has exactly the two columns
        ''' List1 and List2, in that order.
        ''' </summary>
        Public Sub New()
            ' The name is set before the columns are added, and it is the key the ListadosTemporal
            ' property of the data set looks up.
            TableName = "ListadosTemporal"
            ' Columns.Add returns the column it creates, so the read-only property is assigned in
            ' the same step. Both columns are String and accept DBNull by default, so a row can
            ' leave either one empty.
            List1Column = Columns.Add("List1", GetType(String))
            ' List2 is added second, so it sits at column index 1, after List1 at index 0.
            List2Column = Columns.Add("List2", GetType(String))
        End Sub

        ''' <summary>
        ''' These are read-only auto properties, assignable only in the constructor above. That pins
        ''' them to the columns created there for the life of the table.
        ''' </summary>
        Public ReadOnly Property List1Column As DataColumn
        Public ReadOnly Property List2Column As DataColumn

        ''' <summary>
        ''' The DataTable calls this whenever it creates a row, for example through NewRow.
        ''' Returning ListadosTemporalRow here is what lets the typed rows of TypedTableBase(Of
        ''' ListadosTemporalRow) actually be of that type; without this override the base table
        ''' would create plain DataRow objects.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' The builder is passed straight to the row's Friend constructor, which records this
            ' table as the row's owner.
            Return New ListadosTemporalRow(builder)
        End Function

        ''' <summary>
        ''' Reports ListadosTemporalRow as the table's row type. It has to agree with the type that
        ''' NewRowFromBuilder creates, or the table's rows and its declared row type no longer
        ''' match.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(ListadosTemporalRow)
        End Function
    End Class

End Class
