' Stand-in for the Access OLE DB provider (Microsoft.ACE.OLEDB / Microsoft.Jet.OLEDB) of System.Data.OleDb.
' Mono has no OleDb and no Access engine exists here: these types hand the work on to SQLite (Mono.Data.Sqlite).
' The file named by "Data Source" is a SQLite database; a missing one is created from schema/<file name>/*.sql.
' The Access SQL the program sends is turned into SQLite by AccessSql.vb.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    ''' <summary>
    ''' Imitates OleDbConnection over a SQLite file, whose handle the commands reach through
    ''' Interna. Open builds a missing database from the schema scripts and then has Disparadores
    ''' add the Yes/No and date triggers. If either step raises a SQLite error, Open closes the
    ''' connection, deletes a file it has just created and rethrows the error as OleDbException.
    ''' </summary>
    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private _cadena As String = ""
        Friend Interna As SqliteConnection

        Shared Sub New()
            AccessSql.Registrar()
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(cadena As String)
            ConnectionString = cadena
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _cadena
            End Get
            Set(value As String)
                _cadena = If(value, "")
            End Set
        End Property

        ' The file of "Data Source=": quotes and spaces stripped, backslashes turned into '/'. Provider, password etc. are ignored.
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim m = Regex.Match(_cadena, "(?:^|;)\s*Data\s*Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
                Return m.Groups(1).Value.Trim().Trim(""""c, "'"c).Trim().Replace("\"c, "/"c)
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Interna.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Interna Is Nothing, ConnectionState.Closed, Interna.State)
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim ruta As String = DataSource
            If ruta <> "" Then ruta = IO.Path.GetFullPath(ruta)
            Dim esquema As String = Nothing
            If Not IO.File.Exists(ruta) Then
                esquema = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema", IO.Path.GetFileName(ruta).ToLowerInvariant())
                If ruta = "" OrElse Not IO.Directory.Exists(esquema) OrElse Not IO.Directory.Exists(IO.Path.GetDirectoryName(ruta)) Then
                    Throw New OleDbException("Could not find file '" & ruta & "'.")
                End If
            End If
            Interna = New SqliteConnection("Data Source=" & ruta)
            Interna.Open()
            Try
                If esquema IsNot Nothing Then
                    For Each script In IO.Directory.GetFiles(esquema, "*.sql").OrderBy(Function(f) f, StringComparer.Ordinal)
                        Ejecutar(AccessSql.SinMayusculas(IO.File.ReadAllText(script)))
                    Next
                End If
                Disparadores()
            Catch ex As SqliteException
                Close()
                If esquema IsNot Nothing Then IO.File.Delete(ruta)
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If Interna IsNot Nothing Then Interna.Dispose()
            Interna = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ''' <summary>
        ''' Ignores isolationLevel and returns SQLite's own transaction, where the real provider
        ''' returns an OleDbTransaction.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return Interna.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ' DbCommandBuilder asks for DataSourceInformation; with no row it uses positional '?' markers, as Access takes them.
        Public Overrides Function GetSchema(collectionName As String) As DataTable
            Return New DataTable(collectionName)
        End Function

        ' OleDbSchemaGuid.Tables: the tables (TABLE) and views (VIEW), filtered by name (3rd) and type (4th restriction).
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            ' The schema Guid is never read, so every call lists tables whatever rowset is asked
            ' for. The real Tables rowset also has the TABLE_GUID, DESCRIPTION, TABLE_PROPID,
            ' DATE_CREATED and DATE_MODIFIED columns.
            Dim dt As New DataTable("Tables")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(c)
            Next
            Using c As New SqliteCommand("SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table','view') AND substr(name,1,7)<>'sqlite_' ORDER BY name", Interna), r = c.ExecuteReader()
                While r.Read()
                    Dim nombre As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, restrictions(2), Nothing)
                    Dim tipo As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3, restrictions(3), Nothing)
                    If (nombre Is Nothing OrElse String.Equals(CStr(nombre), r.GetString(0), StringComparison.OrdinalIgnoreCase)) AndAlso
                       (tipo Is Nothing OrElse CStr(tipo) = r.GetString(1)) Then dt.Rows.Add(Nothing, Nothing, r.GetString(0), r.GetString(1))
                End While
            End Using
            Return dt
        End Function

        Friend Sub Ejecutar(sql As String)
            Using c As New SqliteCommand(sql, Interna)
                c.ExecuteNonQuery()
            End Using
        End Sub

        ' Access stores Yes/No as -1/0 and dates as dates whatever text or number is written to them: triggers on every
        ' BOOLEAN and DATETIME column turn what is written into -1/0 and 'yyyy-MM-dd HH:mm:ss', as Access would store it.
        Friend Sub Disparadores()
            Dim existentes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim tablas As New List(Of String)
            Using c As New SqliteCommand("SELECT type, name FROM sqlite_master WHERE type IN ('table','trigger') AND substr(name,1,7)<>'sqlite_'", Interna), r = c.ExecuteReader()
                While r.Read()
                    If r.GetString(0) = "trigger" Then existentes.Add(r.GetString(1)) Else tablas.Add(r.GetString(1))
                End While
            End Using
            For Each t In tablas
                Dim columnas As New List(Of String())
                Using c As New SqliteCommand("PRAGMA table_info(" & Q(t) & ")", Interna), r = c.ExecuteReader()
                    While r.Read()
                        Dim funcion = AccessSql.FuncionColumna(CStr(r("type")))
                        If funcion IsNot Nothing Then columnas.Add({CStr(r("name")), funcion})
                    End While
                End Using
                For Each col In columnas
                    For Each suceso In {"INSERT", "UPDATE OF " & Q(col(0))}
                        Dim nombre = "acc_" & t & "_" & col(0) & If(suceso = "INSERT", "_i", "_u")
                        If Not existentes.Contains(nombre) Then
                            Ejecutar("CREATE TRIGGER " & Q(nombre) & " AFTER " & suceso & " ON " & Q(t) & " BEGIN UPDATE " & Q(t) &
                                     " SET " & Q(col(0)) & "=" & col(1) & "(" & Q(col(0)) & ") WHERE rowid=NEW.rowid; END")
                        End If
                    Next
                Next
            Next
        End Sub

        Private Shared Function Q(nombre As String) As String
            Return """" & nombre.Replace("""", """""") & """"
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    ''' <summary>
    ''' Empty here, whereas the real OleDbTransaction has Commit, Rollback and Begin.
    ''' </summary>
    Public NotInheritable Class OleDbTransaction
    End Class

    ''' <summary>
    ''' Carries only a message and an inner exception, whereas the real OleDbException also exposes
    ''' an Errors collection.
    ''' </summary>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Sub New(mensaje As String, Optional interna As Exception = Nothing)
            MyBase.New(Regex.Replace(mensaje, "^SQLite error\s*", ""), interna)
            HResult = &H80004005
        End Sub
    End Class

End Namespace
