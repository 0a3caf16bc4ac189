' Stand-in for the Access OLE DB provider: the Access SQL the program sends, turned into SQLite, and the Access
' functions that SQL calls, registered as SQLite functions. Only what the given SQL uses.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Friend Module AccessSql

        Private ReadOnly Piezas As New Regex("'(?:[^']|'')*'|""(?:[^""]|"""")*""|\[[^\]]*\]|#\d[^#']{0,30}#|@\w+|[\p{L}_][\p{L}\p{N}_]*|\d+(?:\.\d+)?|\s+|<>|<=|>=|.", RegexOptions.Singleline)
        ' SQLite functions that Access does not have.
        Private ReadOnly Ajenas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "coalesce", "upper", "lower", "substr", "substring", "ifnull", "length", "char", "printf", "concat", "nullif",
            "strftime", "datetime", "julianday", "group_concat", "cast"}
        Private ReadOnly Iso8601 As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm"}
        Private ReadOnly Patrones As New Dictionary(Of String, Regex)
        Private Const NoCoincide As String = "Data type mismatch in criteria expression."

        ' Access SQL -> SQLite: #m/d/y# dates, "text", & joining (and + next to a text), True/False, ? and @name markers (positional, one per
        ' distinct name: marcas gets one entry per value to bind, as @P1..@Pn), DISTINCTROW, TOP n (returned in limite
        ' with its ties when it heads the statement's ORDER BY, else LIMIT n), <bd>.dbo.tabla as tabla, and what Access could not
        ' run fails.
        Friend Function Traducir(sql As String, marcas As List(Of String), ByRef limite As Integer) As String
            limite = -1
            Dim t As New List(Of String)
            Dim tops As New List(Of Integer())
            Dim prof = 0, previo = "", quitarNumero = False, quitarTexto = False, saltar = 0
            Dim ddl = Regex.IsMatch(If(sql, ""), "^\s*(CREATE|ALTER)\s", RegexOptions.IgnoreCase)
            Dim ms = Piezas.Matches(If(sql, ""))
            For k = 0 To ms.Count - 1
                Dim s = ms(k).Value, u = s.ToUpperInvariant()
                Dim sig = ""
                For j = k + 1 To ms.Count - 1
                    If ms(j).Value.Trim() <> "" Then sig = ms(j).Value : Exit For
                Next
                If s.Trim() = "" Then t.Add(s) : Continue For
                If quitarNumero AndAlso Char.IsDigit(s(0)) Then quitarNumero = False : t.Add("") : Continue For
                If quitarTexto Then quitarTexto = False : t.Add("") : Continue For
                If saltar > 0 Then saltar -= 1 : t.Add("") : Continue For
                Select Case True
                    Case s(0) = """"c
                        s = "'" & s.Substring(1, s.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
                    Case s(0) = "#"c
                        s = "'" & FechaLiteral(s.Trim("#"c)) & "'"
                    Case s = "&"
                        s = ConcatenarNulos
                    ' Only a + with a quoted text beside it becomes ||. A + between two text
                    ' columns or parameters stays SQLite's numeric addition, which reads both
                    ' sides as numbers. Access would join the two texts with + instead.
                    Case s = "+" AndAlso (previo.StartsWith("'") OrElse sig.StartsWith("'") OrElse sig.StartsWith(""""))
                        s = "||"
                    Case s = "?"
                        marcas.Add(s)
                        s = "@P" & marcas.Count
                    Case s(0) = "@"c
                        If Not marcas.Contains(s, StringComparer.OrdinalIgnoreCase) Then marcas.Add(s)
                        s = "@P" & (marcas.FindIndex(Function(m) String.Equals(m, s, StringComparison.OrdinalIgnoreCase)) + 1)
                    Case s = "("
                        prof += 1
                    Case s = ")"
                        prof -= 1
                    Case s = ";"
                        If sig <> "" Then Throw New OleDbException("Characters found after end of SQL statement.")
                        s = ""
                    Case s = "*" AndAlso previo = "DELETE"
                        ' DELETE * FROM: Access names what it deletes; SQLite deletes whole rows.
                        s = ""
                    Case u = "DBO" AndAlso sig = "."
                        ' <bd>.dbo.tabla, .dbo.tabla or dbo.tabla: a table of this database as SQL Server names it.
                        Dim j = t.Count - 1
                        If j >= 0 AndAlso t(j) = "." Then
                            t(j) = ""
                            If j > 0 AndAlso Regex.IsMatch(t(j - 1), "^[\p{L}_][\p{L}\p{N}_]*$") Then t(j - 1) = ""
                        End If
                        s = ""
                        quitarTexto = True
                    Case u = "TRUE"
                        s = "-1"
                    Case u = "FALSE"
                        s = "0"
                    Case u = "IN" AndAlso sig.StartsWith("'")
                        ' tabla IN 'archivo': the external-database clause, naming the connection's own file.
                        s = ""
                        quitarTexto = True
                    Case u = "INFORMATION_SCHEMA" AndAlso sig = "."
                        ' SQL Server's catalogue view information_schema.TABLES: the tables of the file, named without regard to case.
                        s = "(SELECT name COLLATE NOCASE AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table')"
                        saltar = 2
                    Case u = "DISTINCTROW"
                        s = ""
                    Case u = "TOP" AndAlso sig <> "" AndAlso Char.IsDigit(sig(0)) AndAlso {"SELECT", "DISTINCT", "ALL", "DISTINCTROW"}.Contains(previo)
                        tops.Add({t.Count, CInt(sig), prof, If(previo = "DISTINCT", 1, 0)})
                        s = ""
                        quitarNumero = True
                    Case u = "CASE" OrElse u = "LIMIT"
                        Throw New OleDbException("Syntax error (missing operator) in query expression '" & s & "'.")
                    Case sig = "(" AndAlso Not ddl AndAlso Ajenas.Contains(s)
                        Throw New OleDbException("Undefined function '" & s & "' in expression.")
                    Case sig = "(" AndAlso (u = "ISNULL" OrElse u = "LEFT")
                        s = "acc_" & s.ToLowerInvariant()
                End Select
                If s <> "" Then previo = u
                t.Add(s)
            Next
            Dim primera = t.FirstOrDefault(Function(x) x.Trim() <> "")
            Dim conUnion = t.Any(Function(x) x.ToUpperInvariant() = "UNION")
            For n = tops.Count - 1 To 0 Step -1
                Dim i = tops(n)(0), d = tops(n)(2), p = d, fin = t.Count, desde = -1, orden = -1
                For j = i To t.Count - 1
                    If t(j) = "(" Then p += 1
                    If t(j) = ")" Then p -= 1
                    If p < d Then fin = j : Exit For
                    If p = d AndAlso desde < 0 AndAlso t(j).ToUpperInvariant() = "FROM" Then desde = j
                    If p = d AndAlso t(j).ToUpperInvariant() = "ORDER" Then orden = j
                Next
                If n = 0 AndAlso d = 0 AndAlso String.Equals(primera, "SELECT", StringComparison.OrdinalIgnoreCase) AndAlso
                   desde > 0 AndAlso orden > desde AndAlso Not conUnion AndAlso tops(n)(3) = 0 Then
                    t.Insert(desde, ", RANK() OVER (ORDER" & String.Concat(t.Skip(orden + 1).Take(fin - orden - 1)) & ") ")
                    limite = tops(n)(1)
                Else
                    ' LIMIT n keeps exactly n rows. So a TOP n with ORDER BY that sits in a
                    ' subquery, follows DISTINCT or is part of a UNION loses here the rows tied
                    ' with the nth one. Access returns those tied rows as well.
                    t.Insert(fin, " LIMIT " & tops(n)(1) & " ")
                End If
            Next
            ConNulosComoTexto(t)
            Dim salida = String.Concat(t)
            Return If(ddl, SinMayusculas(salida), salida)
        End Function

        ' Access's & takes Null as empty text, where SQLite's || gives Null: each operand of & becomes ifnull(operand, '').
        Private Const ConcatenarNulos As String = "&"

        Private Sub ConNulosComoTexto(t As List(Of String))
            Dim i = t.IndexOf(ConcatenarNulos)
            While i >= 0
                t(i) = "||"
                Dim fin = Operando(t, i, 1)
                t.InsertRange(fin + 1, {",", "''", ")"})
                t.InsertRange(i + 1, {"ifnull", "("})
                Dim inicio = Operando(t, i, -1)
                t.InsertRange(i, {",", "''", ")"})
                t.InsertRange(inicio, {"ifnull", "("})
                i = t.IndexOf(ConcatenarNulos)
            End While
        End Sub

        ' Where the operand beside position i ends, on the side paso (1 right, -1 left): one token, a bracketed group,
        ' a function call or a dotted name.
        Private Function Operando(t As List(Of String), i As Integer, paso As Integer) As Integer
            Dim nombre As New Regex("^[\p{L}_][\p{L}\p{N}_]*$")
            Dim k = Siguiente(t, i, paso)
            If k < 0 Then Return i
            Do
                If t(k) = If(paso > 0, "(", ")") Then
                    Dim prof = 0
                    Do
                        If t(k) = "(" Then prof += paso
                        If t(k) = ")" Then prof -= paso
                        If prof = 0 OrElse k + paso < 0 OrElse k + paso >= t.Count Then Exit Do
                        k += paso
                    Loop
                End If
                Dim j = Siguiente(t, k, paso)
                If j < 0 Then Return k
                Dim unido = t(j) = "." OrElse t(k) = "." OrElse
                            (paso < 0 AndAlso t(k) = "(" AndAlso nombre.IsMatch(t(j))) OrElse
                            (paso > 0 AndAlso t(j) = "(" AndAlso nombre.IsMatch(t(k)))
                If Not unido Then Return k
                k = j
            Loop
        End Function

        ' The next token that is not blank from position i on the side paso, or -1.
        Private Function Siguiente(t As List(Of String), i As Integer, paso As Integer) As Integer
            Dim k = i + paso
            While k >= 0 AndAlso k < t.Count AndAlso t(k).Trim() = ""
                k += paso
            End While
            Return If(k >= 0 AndAlso k < t.Count, k, -1)
        End Function

        ' Access compares and sorts text without regard to case: text columns get COLLATE NOCASE when created; it
        ' compares a date column with a text as two dates: date columns get the collation acc_fechas; and its numbers
        ' with decimals are doubles: REAL columns are declared DOUBLE, which Mono.Data.Sqlite reads as Double, not Single.
        Friend Function SinMayusculas(ddl As String) As String
            ddl = Regex.Replace(ddl, "(?<=[\w\]""]\s+)DATETIME(?=\s*[,)]|\s+(?:NOT|NULL|DEFAULT|PRIMARY|UNIQUE)\b)", "$0 COLLATE acc_fechas", RegexOptions.IgnoreCase)
            ddl = Regex.Replace(ddl, "(?<=[\w\]""]\s+)REAL(?=\s*[,)]|\s+(?:NOT|NULL|DEFAULT|PRIMARY|UNIQUE)\b)", "DOUBLE", RegexOptions.IgnoreCase)
            ' SQLite's NOCASE folds only the ASCII letters. Accented capitals and small letters (Á
            ' and á) therefore still compare and sort as different here, unlike Access, which
            ' ignores their case too.
            Return Regex.Replace(ddl, "(?<=[\w\]""]\s+)(?:TEXT|VARCHAR|NVARCHAR|CHAR|MEMO|LONGTEXT)(?:\s*\(\s*\d+\s*\))?(?=\s*[,)]|\s+(?:NOT|NULL|DEFAULT|PRIMARY|UNIQUE)\b)",
                                 "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
        End Function

        ' #...# as Access reads it: month/day/year (day/month/year when the month can't be one), or year-month-day.
        Friend Function FechaLiteral(texto As String) As String
            Try
                Dim m = Regex.Match(texto, "^\s*(\d{1,4})[/.-](\d{1,2})[/.-](\d{1,4})(.*)$")
                If Not m.Success Then Return Iso(Hora(Date.Parse(texto, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault)))
                Dim a = CInt(m.Groups(1).Value), b = CInt(m.Groups(2).Value), c = CInt(m.Groups(3).Value)
                Dim anio = c, mes = a, dia = b
                If m.Groups(1).Value.Length > 2 Then
                    anio = a : mes = b : dia = c
                ElseIf mes > 12 AndAlso dia <= 12 Then
                    mes = b : dia = a
                End If
                If anio < 100 Then anio += If(anio < 30, 2000, 1900)
                Dim f As New Date(anio, mes, dia)
                If m.Groups(4).Value.Trim() <> "" Then f += Date.Parse(m.Groups(4).Value, CultureInfo.InvariantCulture).TimeOfDay
                Return Iso(f)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException
                Throw New OleDbException("Syntax error in date in query expression '#" & texto & "#'.")
            End Try
        End Function

        Friend Function ValorParametro(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If TypeOf v Is Date Then Return Iso(CDate(v))
            If TypeOf v Is Decimal Then Return CDbl(v)
            Return v
        End Function

        Friend Function EsEntero(tipo As String) As Boolean
            Return {"INTEGER", "INT", "LONG", "COUNTER", "AUTOINCREMENT"}.Contains(tipo.ToUpperInvariant())
        End Function

        ' The function that the triggers apply to a column of this declared type, if any.
        Friend Function FuncionColumna(tipo As String) As String
            tipo = tipo.ToUpperInvariant()
            If {"BOOLEAN", "BOOL", "BIT", "YESNO", "LOGICAL"}.Contains(tipo) Then Return "acc_bool"
            If tipo.Contains("DATE") OrElse tipo.Contains("TIME") Then Return "acc_fecha"
            Return Nothing
        End Function

        Friend Function Iso(f As Date) As String
            Return f.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ' A time alone stands on Access's day zero, 30/12/1899.
        Private Function Hora(f As Date) As Date
            Return If(f.Year = 1, New Date(1899, 12, 30) + f.TimeOfDay, f)
        End Function

        ' A stored or written value as a date: ISO text, text in the regional format, or an Access day number.
        Friend Function EsFecha(v As Object) As Boolean
            Return TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")
        End Function

        Friend Function AFecha(v As Object) As Date
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return Date.FromOADate(CDbl(v))
            Dim f As Date
            If Date.TryParseExact(CStr(v), Iso8601, CultureInfo.InvariantCulture, DateTimeStyles.None, f) Then Return f
            If Date.TryParse(CStr(v), CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, f) Then Return Hora(f)
            Throw New InvalidCastException(NoCoincide)
        End Function

        Private Function Nulo(a As Object()) As Boolean
            Return a.Any(Function(x) x Is DBNull.Value)
        End Function

        Private Function Cierto(v As Object) As Boolean
            Return v IsNot DBNull.Value AndAlso CBool(v)
        End Function

        Private Function SiNo(b As Boolean) As Long
            Return If(b, -1L, 0L)
        End Function

        ' Access LIKE: * or %, ? or _, # a digit, [list] and [!list], without regard to case.
        Private Function Patron(p As String) As Regex
            SyncLock Patrones
                If Patrones.ContainsKey(p) Then Return Patrones(p)
                Dim sb As New StringBuilder("^")
                Dim i = 0
                While i < p.Length
                    Select Case p(i)
                        Case "*"c, "%"c : sb.Append(".*")
                        Case "?"c, "_"c : sb.Append(".")
                        Case "#"c : sb.Append("[0-9]")
                        Case "["c
                            Dim j = p.IndexOf("]"c, i + 1)
                            If j < 0 Then Throw New ArgumentException("Invalid pattern string.")
                            Dim lista = p.Substring(i + 1, j - i - 1).Replace("\", "\\").Replace("[", "\[").Replace("^", "\^")
                            sb.Append("[" & If(lista.StartsWith("!"), "^" & lista.Substring(1), lista) & "]")
                            i = j
                        Case Else : sb.Append(Regex.Escape(p(i).ToString()))
                    End Select
                    i += 1
                End While
                Patrones(p) = New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Return Patrones(p)
            End SyncLock
        End Function

        ' Access Format of a date: m is the month (the minute after h), n the minute, h the hour.
        Private Function Formato(a As Object()) As Object
            If a(0) Is DBNull.Value Then Return DBNull.Value
            Dim fmt = If(a.Length > 1, CStr(a(1)), "")
            If Not TypeOf a(0) Is String Then Return Strings.Format(a(0), fmt)
            Dim f As Date
            Try
                f = AFecha(a(0))
            Catch ex As InvalidCastException
                Return a(0)
            End Try
            ' Each letter of the format is mapped on its own. A named format such as Short Date or
            ' Long Time, which Access recognises, is therefore passed on letter by letter and
            ' gives a different text here.
            Dim sb As New StringBuilder, hora = False
            For Each c In fmt
                Select Case Char.ToLowerInvariant(c)
                    Case "m"c : sb.Append(If(hora, "m"c, "M"c))
                    Case "n"c : sb.Append("m"c)
                    Case "h"c : sb.Append("H"c) : hora = True
                    Case "d"c, "y"c : sb.Append(Char.ToLowerInvariant(c)) : hora = False
                    Case Else : sb.Append(c)
                End Select
            Next
            Return Strings.Format(f, sb.ToString())
        End Function

        Friend ReadOnly Funciones As New Dictionary(Of String, Func(Of Object(), Object)) From {
            {"like", Function(a) If(Nulo(a), DBNull.Value, CObj(SiNo(Patron(CStr(a(0))).IsMatch(CStr(a(1))))))},
            {"acc_isnull", Function(a) SiNo(a(0) Is DBNull.Value)},
            {"iif", Function(a) If(Cierto(a(0)), a(1), a(2))},
            {"now", Function(a) Iso(Date.Now)},
            {"date", Function(a) Iso(Date.Today)},
            {"year", Function(a) If(Nulo(a), DBNull.Value, CObj(AFecha(a(0)).Year))},
            {"month", Function(a) If(Nulo(a), DBNull.Value, CObj(AFecha(a(0)).Month))},
            {"day", Function(a) If(Nulo(a), DBNull.Value, CObj(AFecha(a(0)).Day))},
            {"hour", Function(a) If(Nulo(a), DBNull.Value, CObj(AFecha(a(0)).Hour))},
            {"datevalue", Function(a) If(Nulo(a), DBNull.Value, CObj(Iso(AFecha(a(0)).Date)))},
            {"cdate", Function(a) Iso(AFecha(a(0)))},
            {"format", AddressOf Formato},
            {"ucase", Function(a) If(Nulo(a), DBNull.Value, CObj(CStr(a(0)).ToUpper()))},
            {"mid", Function(a) If(Nulo(a), DBNull.Value, CObj(If(a.Length > 2, Mid(CStr(a(0)), CInt(a(1)), CInt(a(2))), Mid(CStr(a(0)), CInt(a(1))))))},
            {"acc_left", Function(a) If(Nulo(a), DBNull.Value, CObj(Left(CStr(a(0)), CInt(a(1)))))},
            {"space", Function(a) Space(CInt(a(0)))},
            {"round", Function(a) If(Nulo(a), DBNull.Value, CObj(Math.Round(CDbl(a(0)), CInt(a(1)))))},
            {"acc_fecha", Function(a) If(Nulo(a), DBNull.Value, CObj(Iso(AFecha(a(0)))))},
            {"acc_bool", Function(a) SiNo(Cierto(a(0)))}}

        Friend Sub Registrar()
            For Each tipo In GetType(AccessSql).Assembly.GetTypes()
                If tipo.IsSubclassOf(GetType(SqliteFunction)) AndAlso Not tipo.IsAbstract Then SqliteFunction.RegisterFunction(tipo)
            Next
        End Sub
    End Module

    ' One SQLite function per Access function; each hands its call to AccessSql.Funciones under its name.
    Friend MustInherit Class FuncionAccess
        Inherits SqliteFunction

        Private ReadOnly _f As Func(Of Object(), Object) =
            Funciones(DirectCast(Attribute.GetCustomAttribute(Me.GetType(), GetType(SqliteFunctionAttribute)), SqliteFunctionAttribute).Name)

        Public Overrides Function Invoke(args As Object()) As Object
            Try
                Return _f(args)
            Catch ex As Exception
                Return New Exception(If(TypeOf ex Is ArgumentException, ex.Message, "Data type mismatch in criteria expression."))
            End Try
        End Function
    End Class

    <SqliteFunction(Name:="like", Arguments:=2)> Friend Class FLike : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="acc_isnull", Arguments:=1)> Friend Class FIsNull : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="iif", Arguments:=3)> Friend Class FIIf : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="now", Arguments:=0)> Friend Class FNow : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="date", Arguments:=0)> Friend Class FDate : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="year", Arguments:=1)> Friend Class FYear : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="month", Arguments:=1)> Friend Class FMonth : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="day", Arguments:=1)> Friend Class FDay : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="hour", Arguments:=1)> Friend Class FHour : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="datevalue", Arguments:=1)> Friend Class FDateValue : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="cdate", Arguments:=1)> Friend Class FCDate : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="format", Arguments:=-1)> Friend Class FFormat : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="ucase", Arguments:=1)> Friend Class FUCase : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="mid", Arguments:=-1)> Friend Class FMid : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="acc_left", Arguments:=2)> Friend Class FLeft : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="space", Arguments:=1)> Friend Class FSpace : Inherits FuncionAccess : End Class
    ''' <summary>
    ''' Round is registered with exactly two arguments, so Round(x) with the decimals left out fails
    ''' in this stub. In Access the decimals argument is optional and defaults to 0.
    ''' </summary>
    <SqliteFunction(Name:="round", Arguments:=2)> Friend Class FRound : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="acc_fecha", Arguments:=1)> Friend Class FAccFecha : Inherits FuncionAccess : End Class
    <SqliteFunction(Name:="acc_bool", Arguments:=1)> Friend Class FAccBool : Inherits FuncionAccess : End Class

    ' The collation of the date columns: a text that reads as a date (in the regional settings, else as #...# reads)
    ' is compared as that date, as Access compares a date column with a text.
    <SqliteFunction(Name:="acc_fechas", FuncType:=FunctionType.Collation)>
    Friend Class FFechas
        Inherits SqliteFunction

        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return String.CompareOrdinal(Clave(param1), Clave(param2))
        End Function

        ' The key of each text that is not a stored date, read once: a query's text is compared with every row.
        Private Shared ReadOnly Claves As New Dictionary(Of String, String)

        Private Shared Function Clave(texto As String) As String
            If EsFecha(texto) Then Return texto
            SyncLock Claves
                If Not Claves.ContainsKey(texto) Then Claves(texto) = Leer(texto)
                Return Claves(texto)
            End SyncLock
        End Function

        Private Shared Function Leer(texto As String) As String
            Try
                Return Iso(AFecha(texto))
            Catch ex As InvalidCastException
            End Try
            Try
                Return FechaLiteral(texto)
            Catch ex As OleDbException
                Return texto
            End Try
        End Function
    End Class

    ' Access First(): the value of the first row of the group.
    <SqliteFunction(Name:="first", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class FFirst
        Inherits SqliteFunction

        Public Overrides Sub [Step](args As Object(), stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = args(0)
        End Sub

        Public Overrides Function Final(contextData As Object) As Object
            Return contextData
        End Function
    End Class

End Namespace
