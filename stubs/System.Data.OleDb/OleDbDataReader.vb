' Stand-in for the Access OLE DB provider: data reader, data adapter and command builder over Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    ' All rows are read at once and the SQLite statement ends there, so a reader left open holds no lock, as with Access.
    ' Long Integer / AutoNumber columns read back as Integer, Yes/No as Boolean and dates as Date, as Access gives them
    ' (a computed column, as Max(fecha) or Now(), is a Date when its first value is a stored date).
    ' With limite >= 0 the query had TOP n with ORDER BY: its last column is the rank, and only the rows ranked n or
    ' better are kept, so the rows tied with the n-th come too, as Access returns them.
    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _nombres As String()
        Private ReadOnly _declarados As String()
        Private _tipos As Type()
        Private ReadOnly _filas As New List(Of Object())
        Private ReadOnly _esquema As DataTable
        Private ReadOnly _afectadas As Integer
        Private _i As Integer = -1
        Private _cerrado As Boolean

        Friend Sub New(r As SqliteDataReader, limite As Integer, behavior As CommandBehavior)
            Using r
                Try
                    Dim n = r.FieldCount - If(limite >= 0, 1, 0)
                    If (behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)) <> 0 Then _esquema = r.GetSchemaTable()
                    ' SQLite names a column of a parenthesised join that two of its tables hold "coste:1"; Access, "coste".
                    _nombres = Enumerable.Range(0, n).Select(Function(i) Text.RegularExpressions.Regex.Replace(r.GetName(i), ":\d+$", "")).ToArray()
                    _declarados = Enumerable.Range(0, n).Select(Function(i) r.GetDataTypeName(i)).ToArray()
                    While r.Read()
                        If limite >= 0 AndAlso Convert.ToInt64(r.GetValue(n)) > limite Then Exit While
                        If _tipos Is Nothing Then _tipos = Tipos(r, n)
                        Dim fila(n - 1) As Object
                        r.GetValues(fila)
                        For i = 0 To n - 1
                            If TypeOf fila(i) Is Long AndAlso _tipos(i) Is GetType(Integer) Then fila(i) = CInt(fila(i))
                            If AccessSql.EsFecha(fila(i)) AndAlso _tipos(i) Is GetType(Date) Then fila(i) = AccessSql.AFecha(fila(i))
                        Next
                        _filas.Add(fila)
                    End While
                    If _tipos Is Nothing Then _tipos = Tipos(r, n)
                    _afectadas = r.RecordsAffected
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                End Try
            End Using
        End Sub

        Private Function Tipos(r As SqliteDataReader, n As Integer) As Type()
            Return Enumerable.Range(0, n).Select(Function(i) If(AccessSql.EsEntero(_declarados(i)), GetType(Integer),
                If(_declarados(i) = "" AndAlso _filas.Count = 0 AndAlso r.HasRows AndAlso AccessSql.EsFecha(r.GetValue(i)), GetType(Date), r.GetFieldType(i)))).ToArray()
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _nombres.Length
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            ' A closed reader only returns False here, whereas OleDbDataReader throws
            ' InvalidOperationException when Read is called after Close.
            If _cerrado OrElse _i >= _filas.Count Then Return False
            _i += 1
            Return _i < _filas.Count
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _tipos(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            ' Close is not checked here, and a position outside the kept rows, as before the first
            ' Read, fails in List indexing with ArgumentOutOfRangeException, whereas
            ' OleDbDataReader throws InvalidOperationException.
            Return _filas(_i)(ordinal)
        End Function

        Public Overrides Function GetValues(values As Object()) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            Array.Copy(_filas(_i), values, n)
            Return n
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        ' SQLite's own schema when key information was asked for (the command builder), else names and types.
        Public Overrides Function GetSchemaTable() As DataTable
            ' Without key information the table has only ColumnName, ColumnOrdinal, DataType and
            ' ColumnSize, and ColumnSize is always -1, whereas OleDbDataReader fills many more
            ' columns and the real size.
            Dim t = _esquema
            If t Is Nothing Then
                t = New DataTable("SchemaTable")
                t.Columns.Add("ColumnName", GetType(String))
                t.Columns.Add("ColumnOrdinal", GetType(Integer))
                t.Columns.Add("DataType", GetType(Type))
                t.Columns.Add("ColumnSize", GetType(Integer))
                For i = 0 To FieldCount - 1
                    t.Rows.Add(_nombres(i), i, _tipos(i), -1)
                Next
            End If
            For Each fila In t.Select()
                Dim i = CInt(fila("ColumnOrdinal"))
                ' A column whose ordinal is FieldCount or more, such as the rank column of a TOP
                ' query, is dropped, so the schema shows no column that the reader does not.
                If i < FieldCount Then fila("DataType") = _tipos(i) Else t.Rows.Remove(fila)
            Next
            Return t
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i = Array.FindIndex(_nombres, Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _nombres(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _declarados(ordinal)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return GetValue(ordinal) Is DBNull.Value
        End Function

        ''' <summary>
        ''' These typed getters convert with CBool, CInt and their kin, so GetInt32 on a Double 2.5
        ''' gives 2, whereas OleDbDataReader throws InvalidCastException when the column does not
        ''' already hold that type.
        ''' </summary>
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return CBool(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return CChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return CDate(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return CType(GetValue(ordinal), Guid)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return CStr(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer As Byte(), bufferOffset As Integer, length As Integer) As Long
            Dim b = DirectCast(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n = Math.Max(0, Math.Min(length, b.Length - dataOffset))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer As Char(), bufferOffset As Integer, length As Integer) As Long
            Dim c = GetString(ordinal).ToCharArray()
            If buffer Is Nothing Then Return c.Length
            Dim n = Math.Max(0, Math.Min(length, c.Length - dataOffset))
            Array.Copy(c, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _filas.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _cerrado
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _afectadas
            End Get
        End Property

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

        Public Overrides Sub Close()
            _cerrado = True
        End Sub
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>
        ''' This Friend event takes the place of RowUpdating, so this adapter has no public
        ''' RowUpdating or RowUpdated event, unlike OleDbDataAdapter.
        ''' </summary>
        Friend Event Actualizando As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.New(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(value As RowUpdatingEventArgs)
            RaiseEvent Actualizando(Me, value)
        End Sub
    End Class

    ' Builds the INSERT/UPDATE/DELETE of an adapter from its SELECT, with [quoted] names and '?' markers.
    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            QuotePrefix = "["
            QuoteSuffix = "]"
            DataAdapter = adapter
        End Sub

        Public Shadows Function GetInsertCommand(useColumnsForParameterNames As Boolean) As OleDbCommand
            Return DirectCast(MyBase.GetInsertCommand(useColumnsForParameterNames), OleDbCommand)
        End Function

        ''' <summary>
        ''' The body is empty, so parameters keep whatever type the base builder gives them, whereas
        ''' OleDbCommandBuilder sets each parameter's OleDbType from the schema row.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, datarow As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            Dim a = DirectCast(adapter, OleDbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler a.Actualizando, AddressOf AlActualizar
            Else
                AddHandler a.Actualizando, AddressOf AlActualizar
            End If
        End Sub

        Private Sub AlActualizar(sender As Object, e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class

End Namespace
