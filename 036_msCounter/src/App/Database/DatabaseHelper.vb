' Builds one composite record line for a code by joining a stored date, two code-dependent texts,
' a reformatted stored value and a current number. BuildRecordLine drives the flow: GetRecordDate
' reads and may rewrite the date for the table named prefix & suffix, the two Translate functions
' map the code, ReadDelimitedValue reads one column and inserts separators, and FormatDateParts
' splits that text again and pads the pieces. IsNetworkReachable and GetDatabaseFileName stand
' apart from this flow. Every literal string and number comes from StringTable and IntConstants,
' so the behaviour depends on those tables.
Imports System.Data.OleDb

Namespace App.Database
Module DatabaseHelper

    Friend CachedLookup As String

    ''' <summary>
    ''' Two-digit code strings; the Select Case blocks below compare against StringTable entries,
    ''' not these constants.
    ''' </summary>
    Friend Const Code01 As String = "01"
    Friend Const Code02 As String = "02"
    Friend Const Code03 As String = "03"
    Friend Const Code04 As String = "04"
    Friend Const Code05 As String = "05"
    Friend Const Code06 As String = "06"
    Friend Const Code07 As String = "07"
    Friend Const Code08 As String = "08"
    Friend Const Code09 As String = "09"
    Friend Const Code10 As String = "10"
    Friend Const Code11 As String = "11"
    Friend Const Code13 As String = "13"
    Friend Const Code14 As String = "14"
    Friend Const Code15 As String = "15"
    Friend Const Code18 As String = "18"
    Friend Const Code19 As String = "19"
    Friend Const Code25 As String = "25"
    Friend Const Code26 As String = "26"
    Friend Const Code27 As String = "27"
    Friend Const Code28 As String = "28"
    Friend Const Code29 As String = "29"

    Friend EmptyText As String = ""

    ''' <summary>
    ''' Compares the code with each StringTable entry in order, and the first matching Case supplies
    ''' the result; a code that matches nothing returns an empty string, which BuildRecordLine
    ''' inserts unchanged.
    ''' </summary>
    Friend Function TranslatePrimaryCode(code As String) As String

        Dim result As String = ""

        Select Case code

            Case StringTable.GetString(17058) : result = StringTable.GetString(17304)
            Case StringTable.GetString(17079) : result = StringTable.GetString(17309)
            Case StringTable.GetString(17096) : result = StringTable.GetString(17314)
            Case StringTable.GetString(17113) : result = StringTable.GetString(17319)
            Case StringTable.GetString(17120) : result = StringTable.GetString(8782)
            Case StringTable.GetString(17141) : result = StringTable.GetString(17324)
            Case StringTable.GetString(3698) : result = StringTable.GetString(17329)
            Case StringTable.GetString(3671) : result = StringTable.GetString(17334)
            Case StringTable.GetString(3705) : result = StringTable.GetString(17339)
            Case StringTable.GetString(17166) : result = StringTable.GetString(17344)
            Case StringTable.GetString(17187) : result = StringTable.GetString(17349)
            Case StringTable.GetString(17206) : result = StringTable.GetString(17354)
            Case StringTable.GetString(17225) : result = StringTable.GetString(17359)
            Case StringTable.GetString(17246) : result = StringTable.GetString(17364)
            Case StringTable.GetString(17257) : result = StringTable.GetString(17369)
            ' Two different codes map to the same primary text.
            Case StringTable.GetString(17274), StringTable.GetString(17285) : result = StringTable.GetString(17374)
            Case StringTable.GetString(3732) : result = StringTable.GetString(17379)
            Case StringTable.GetString(3755) : result = StringTable.GetString(17384)
            Case StringTable.GetString(3780) : result = StringTable.GetString(17389)
            Case StringTable.GetString(3805) : result = StringTable.GetString(17394)
            Case StringTable.GetString(3836) : result = StringTable.GetString(17399)

        End Select

        Return result

    End Function

    ''' <summary>
    ''' Joins parts in a fixed order: day, primary code, stored value, month, prefix &amp; suffix,
    ''' year, current number, secondary code. Anything that parses this line depends on that order,
    ''' so changing the concatenation changes the format.
    ''' </summary>
    Public Function BuildRecordLine(code As String, prefix As String, suffix As String, connection As Utilidades.ConexionBD) As String

        ' These starting values are overwritten whenever GetRecordDate returns normally, because
        ' it always assigns all three ByRef outputs at its end.
        Dim dayText As String = StringTable.GetString(17304)
        Dim monthText As String = StringTable.GetString(17304)
        Dim yearText As String = StringTable.GetString(17404)

        GetRecordDate(connection, prefix, suffix, dayText, monthText, yearText)

        Dim primaryCode As String = TranslatePrimaryCode(code)

        ' Reads from the same table name (prefix & suffix) that GetRecordDate queries; the
        ' delimited value is split again and padded before it is inserted.
        Dim storedValue As String = FormatDateParts(ReadDelimitedValue(connection, prefix & suffix, code))

        Dim utilities As New Utilidades.Utilidades1(connection, prefix, suffix, code, "")

        ' Right keeps only the last characters of the number; a value shorter than the requested
        ' length comes back whole.
        Dim currentNumber As String = Right(CStr(utilities.numeroActual(StringTable.GetString(2751))), IntConstants.GetInt(9220))

        Dim secondaryCode As String = TranslateSecondaryCode(code)

        Return dayText & primaryCode & storedValue & monthText & prefix & suffix & yearText & currentNumber & secondaryCode

    End Function

    ''' <summary>
    ''' Uses the same first-match rule as TranslatePrimaryCode but covers fewer codes, so many codes
    ''' yield an empty secondary part.
    ''' </summary>
    Private Function TranslateSecondaryCode(code As String) As String

        Dim result As String = ""

        Select Case code

            Case StringTable.GetString(3671) : result = StringTable.GetString(17409)
            Case StringTable.GetString(3705) : result = StringTable.GetString(17412)
            Case StringTable.GetString(3732) : result = StringTable.GetString(17415)
            Case StringTable.GetString(3755) : result = StringTable.GetString(17418)
            Case StringTable.GetString(17187) : result = StringTable.GetString(17421)
            Case StringTable.GetString(3780) : result = StringTable.GetString(17424)
            Case StringTable.GetString(3805) : result = StringTable.GetString(17427)
            Case StringTable.GetString(3836) : result = StringTable.GetString(17430)
            Case StringTable.GetString(17058) : result = StringTable.GetString(17433)
            Case StringTable.GetString(17079) : result = StringTable.GetString(17436)
            Case StringTable.GetString(17141) : result = StringTable.GetString(17439)
            Case StringTable.GetString(17166) : result = StringTable.GetString(17442)
            Case StringTable.GetString(17206) : result = StringTable.GetString(17445)
            Case StringTable.GetString(17120) : result = StringTable.GetString(17448)

        End Select

        Return result

    End Function

    ''' <summary>
    ''' Starts from a default taken from IntConstants and replaces it only when the network is
    ''' available and the ping succeeds within the configured timeout. Any exception is swallowed,
    ''' so a failure returns the default.
    ''' </summary>
    Friend Function IsNetworkReachable() As Boolean

        Dim reachable As Boolean = IntConstants.GetInt(9396) <> 0

        Try

            If My.Computer.Network.IsAvailable Then

                If My.Computer.Network.Ping(StringTable.GetString(17451), IntConstants.GetInt(9400)) Then reachable = IntConstants.GetInt(9404) <> 0

            End If

        Catch ex As Exception

        End Try

        Return reachable

    End Function

    ''' <summary>
    ''' Reads the first row for the table. A null date column, or a stored date that fails the two
    ''' comparisons, sets mustUpdate; with no row, mustUpdate keeps its default and today's date is
    ''' used.
    ''' </summary>
    Private Sub GetRecordDate(connection As Utilidades.ConexionBD, prefix As String, suffix As String, ByRef dayText As String, ByRef monthText As String, ByRef yearText As String)

        Dim mustUpdate As Boolean = IntConstants.GetInt(9408) <> 0

        Dim recordDate As DateTime = DateTime.Now

        Dim reader As OleDbDataReader = connection.ConsultaBD(StringTable.GetString(17478) & prefix & suffix & StringTable.GetString(3329))

        If reader.Read() Then

            If IsDBNull(reader(StringTable.GetString(17622))) Then

                mustUpdate = IntConstants.GetInt(9412) <> 0

            Else

                recordDate = CDate(reader(StringTable.GetString(17622)))

                ' Uses And rather than AndAlso, so both comparisons are evaluated. The second
                ' compares today with the stored date shifted by a configured number of days.
                If DateTime.Compare(DateTime.Now.Date, recordDate.Date) < IntConstants.GetInt(9416) And DateTime.Compare(DateTime.Now.Date, recordDate.AddDays(IntConstants.GetDouble(9420)).Date) > IntConstants.GetInt(9428) Then mustUpdate = IntConstants.GetInt(9432) <> 0

            End If

        End If

        ' The reader is closed before the write below, so the connection is free to run the update
        ' command.
        reader.Close()

        ' When an update happens, the outputs reflect today and the same date is written back.
        ' CStr formats that date using the current culture.
        If mustUpdate Then

            recordDate = DateTime.Now

            connection.GrabacionBD(StringTable.GetString(17657) & CStr(DateTime.Now.Date) & StringTable.GetString(17833) & prefix & suffix & StringTable.GetString(3329))

        End If

        dayText = CStr(recordDate.Day)
        monthText = CStr(recordDate.Month)
        ' Substring drops the leading characters of the year, starting at a configured index, so
        ' only the tail of the year reaches the line.
        yearText = recordDate.Year.ToString().Substring(IntConstants.GetInt(9464))

        ' Day and month are prefixed with a padding string when their length equals the configured
        ' value, which keeps their width fixed inside the record line.
        If dayText.Length = IntConstants.GetInt(9468) Then dayText = StringTable.GetString(12273) & dayText
        If monthText.Length = IntConstants.GetInt(9472) Then monthText = StringTable.GetString(12273) & monthText

    End Sub

    ''' <summary>
    ''' Splits the value three times on the same separator and takes one piece each time, pads any
    ''' piece whose length matches the configured value, and joins them with no separator. If the
    ''' value has fewer pieces than an index needs, the array access throws. For example, an empty
    ''' string from ReadDelimitedValue splits into one empty piece.
    ''' </summary>
    Private Function FormatDateParts(value As String) As String

        Dim firstPart As String = Split(value, StringTable.GetString(2287), IntConstants.GetInt(9476), CType(IntConstants.GetInt(9480), CompareMethod))(IntConstants.GetInt(9484))
        Dim secondPart As String = Split(value, StringTable.GetString(2287), IntConstants.GetInt(9488), CType(IntConstants.GetInt(9492), CompareMethod))(IntConstants.GetInt(9496))
        Dim thirdPart As String = Split(value, StringTable.GetString(2287), IntConstants.GetInt(9500), CType(IntConstants.GetInt(9504), CompareMethod))(IntConstants.GetInt(9508))

        If Len(firstPart) = IntConstants.GetInt(9512) Then firstPart = StringTable.GetString(12273) & firstPart
        If Len(secondPart) = IntConstants.GetInt(9516) Then secondPart = StringTable.GetString(12273) & secondPart
        If Len(thirdPart) = IntConstants.GetInt(9520) Then thirdPart = StringTable.GetString(12273) & thirdPart

        Return firstPart & secondPart & thirdPart

    End Function

    ''' <summary>
    ''' Returns the column text from the first row, or an empty string when there is no row. When
    ''' the separator test passes, the text is rebuilt as three slices joined by the separator, cut
    ''' by length. Text shorter than the cut positions makes Substring throw.
    ''' </summary>
    Public Function ReadDelimitedValue(connection As Utilidades.ConexionBD, tableName As String, code As String) As String

        Dim result As String = ""

        Dim reader As OleDbDataReader = connection.ConsultaBD(StringTable.GetString(17902) & tableName & StringTable.GetString(3329))

        If reader.Read() Then

            result = reader(StringTable.GetString(18025)).ToString()

            ' If(...) turns the Contains result into 1 or 0 so it can be compared with a
            ' configured integer. Which case, separator present or absent, triggers the rebuild
            ' therefore depends on that value.
            If If(result.Contains(StringTable.GetString(2287)), 1, 0) = IntConstants.GetInt(9524) Then

                If result.Length = IntConstants.GetInt(9528) Then

                    ' Substring is zero-based but Mid is one-based, so the start values for the
                    ' first and middle slices are not on the same scale.
                    result = result.Substring(IntConstants.GetInt(9540), IntConstants.GetInt(9544)) &
                        StringTable.GetString(2287) &
                        Mid(CStr(reader(StringTable.GetString(18025))), IntConstants.GetInt(9556), IntConstants.GetInt(9560)) &
                        StringTable.GetString(2287) &
                        reader(StringTable.GetString(18025)).ToString().Substring(reader(StringTable.GetString(18025)).ToString().Length - IntConstants.GetInt(9572))

                ElseIf result.Length = IntConstants.GetInt(9576) Then

                    ' For this length, a code containing a particular StringTable entry uses
                    ' different slice positions.
                    If code.Contains(StringTable.GetString(3698)) Then

                        result = result.Substring(IntConstants.GetInt(9588), IntConstants.GetInt(9592)) &
                            StringTable.GetString(2287) &
                            Mid(CStr(reader(StringTable.GetString(18025))), IntConstants.GetInt(9604), IntConstants.GetInt(9608)) &
                            StringTable.GetString(2287) &
                            reader(StringTable.GetString(18025)).ToString().Substring(reader(StringTable.GetString(18025)).ToString().Length - IntConstants.GetInt(9620))

                    Else

                        result = result.Substring(IntConstants.GetInt(9632), IntConstants.GetInt(9636)) &
                            StringTable.GetString(2287) &
                            Mid(CStr(reader(StringTable.GetString(18025))), IntConstants.GetInt(9648), IntConstants.GetInt(9652)) &
                            StringTable.GetString(2287) &
                            reader(StringTable.GetString(18025)).ToString().Substring(reader(StringTable.GetString(18025)).ToString().Length - IntConstants.GetInt(9664))

                    End If

                Else

                    ' In this fallback, the middle slice is cut from a tail of the text rather
                    ' than counted from its start.
                    result = reader(StringTable.GetString(18025)).ToString().Substring(IntConstants.GetInt(9676), IntConstants.GetInt(9680)) &
                        StringTable.GetString(2287) &
                        reader(StringTable.GetString(18025)).ToString().Substring(reader(StringTable.GetString(18025)).ToString().Length - IntConstants.GetInt(9692)).Substring(IntConstants.GetInt(9696), IntConstants.GetInt(9700)) &
                        StringTable.GetString(2287) &
                        reader(StringTable.GetString(18025)).ToString().Substring(reader(StringTable.GetString(18025)).ToString().Length - IntConstants.GetInt(9712))

                End If

            End If

        End If

        ' The reader is closed only on the normal path; an exception in the slicing above leaves
        ' it open.
        reader.Close()

        Return result

    End Function

    ''' <summary>
    ''' Takes the file name from DataSource, splits it on the separator and keeps one piece. If the
    ''' lower-cased connection string contains either of two markers, the connection's Database
    ''' value is used instead. The result is always upper-cased.
    ''' </summary>
    Public Function GetDatabaseFileName(connection As OleDbConnection) As String

        Dim fileName As String = Split(System.IO.Path.GetFileName(connection.DataSource), StringTable.GetString(2287), IntConstants.GetInt(9716), CType(IntConstants.GetInt(9720), CompareMethod))(IntConstants.GetInt(9724))

        If LCase(connection.ConnectionString).Contains(StringTable.GetString(5132)) Or LCase(connection.ConnectionString).Contains(StringTable.GetString(5141)) Then fileName = connection.Database

        Return UCase(fileName)

    End Function

End Module
End Namespace
