' Wraps single-purpose database lookups over a ConexionBD connection, plus two pure string
' helpers. Each query method builds its SQL by joining pooled text fragments with the caller's
' keys, opens a DataTableReader, reads the first row (or every row for the join methods), closes
' the reader and returns the value. When no row comes back, the result falls back to an empty
' string, zero, False or a pooled default. Some methods share the same pooled query or column, so
' changing one fragment affects several of them.
Imports Listados_Caja_Ventas_Tpv
Imports Utilidades

Namespace Global.Resources
''' <summary>
''' Module members are reached without qualification, so callers use these lookups as free functions
''' within the Resources namespace.
''' </summary>
Module DbQueries

    ''' <summary>
    ''' Runs two independent lookups and joins them with a pooled separator. If only the second row
    ''' exists, the result starts with the separator; if only the first exists, there is no
    ''' separator.
    ''' </summary>
    Friend Function GetConcatenatedLookup(cBase As ConexionBD, primeraClave As String, segundaClave As String) As String
        Dim resultado As String = ""
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(StringPool.DecodeString(213314) & primeraClave)
        If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(213417))
        dtAux.Close()
        dtAux = cBase.ConsultaBD_DataTableReader(StringPool.DecodeString(213450) & segundaClave)
        ' The second value is appended only when its own row is found, so a missing second key
        ' leaves the first value unchanged.
        If dtAux.Read Then resultado = resultado & StringPool.DecodeString(18597) & dtAux(StringPool.DecodeString(4282))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns a fixed pooled value for one tipo without touching the database; other tipos choose
    ''' a column name that is inserted three times into the query, keyed by numero.
    ''' </summary>
    Friend Function LookupCodeValue(cBase As ConexionBD, numero As Long, tipo As String) As String
        Dim resultado As String = ""
        If tipo = StringPool.DecodeString(29030) Then
            resultado = StringPool.DecodeString(213547)
        Else
            Dim campo As String = ""
            Dim sql As String
            Dim dtAux As DataTableReader
            ' Several tipo codes map to the same column. A tipo that matches no case leaves campo
            ' empty, and the query is still built and run with it.
            Select Case tipo
                Case StringPool.DecodeString(15279)
                    campo = StringPool.DecodeString(64780)
                Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274), StringPool.DecodeString(18693), StringPool.DecodeString(29012), StringPool.DecodeString(29023)
                    campo = StringPool.DecodeString(47740)
                Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                    campo = StringPool.DecodeString(213594)
                Case StringPool.DecodeString(15337)
                    campo = StringPool.DecodeString(213611)
            End Select
            ' The column is spliced into three places. The same fragment after the last campo is
            ' reused by the two sibling lookups below, so the numeric key lands in the same
            ' position in each.
            sql = StringPool.DecodeString(213646) & campo & StringPool.DecodeString(213743) & campo & StringPool.DecodeString(213786) & campo & StringPool.DecodeString(213819) & numero
            dtAux = cBase.ConsultaBD_DataTableReader(sql)
            If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(4282))
            dtAux.Close()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Uses the same tipo-to-column mapping as LookupCodeValue but different surrounding query
    ''' text, so a new tipo must be added to both Select blocks.
    ''' </summary>
    Friend Function LookupCodeValueByKey(cBase As ConexionBD, numero As Long, tipo As String) As String
        Dim resultado As String = ""
        If tipo = StringPool.DecodeString(29030) Then
            resultado = StringPool.DecodeString(213547)
        Else
            Dim campo As String = ""
            Dim sql As String
            Dim dtAux As DataTableReader
            Select Case tipo
                Case StringPool.DecodeString(15279)
                    campo = StringPool.DecodeString(64780)
                Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274), StringPool.DecodeString(18693), StringPool.DecodeString(29012), StringPool.DecodeString(29023)
                    campo = StringPool.DecodeString(47740)
                Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                    campo = StringPool.DecodeString(213594)
                Case StringPool.DecodeString(15337)
                    campo = StringPool.DecodeString(213611)
            End Select
            sql = StringPool.DecodeString(213840) & campo & StringPool.DecodeString(213945) & campo & StringPool.DecodeString(213992) & campo & StringPool.DecodeString(213819) & numero
            dtAux = cBase.ConsultaBD_DataTableReader(sql)
            If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(4282))
            dtAux.Close()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Handles only two tipo values: the fixed-value tipo and one queried tipo. Every other tipo
    ''' returns an empty string with no query.
    ''' </summary>
    Friend Function LookupFilteredValue(cBase As ConexionBD, numero As Long, tipo As String) As String
        Dim resultado As String = ""
        If tipo = StringPool.DecodeString(29030) Then
            resultado = StringPool.DecodeString(213547)
        ElseIf tipo = StringPool.DecodeString(15279) Then
            Dim campo As String = ""
            Dim sql As String
            Dim dtAux As DataTableReader
            ' Only one case can reach this point, so campo is always the same column here.
            Select Case tipo
                Case StringPool.DecodeString(15279)
                    campo = StringPool.DecodeString(64780)
            End Select
            sql = StringPool.DecodeString(214029) & campo & StringPool.DecodeString(214134) & campo & StringPool.DecodeString(214181) & campo & StringPool.DecodeString(213819) & numero
            dtAux = cBase.ConsultaBD_DataTableReader(sql)
            If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(4282))
            dtAux.Close()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Uses the same unfiltered query as GetDoubleById when valorFiltro equals the pooled marker
    ''' string, the same marker that JoinRowValuesPaired returns for no rows. Any other filter
    ''' switches to a longer query.
    ''' </summary>
    Friend Function GetNumericValueFiltered(cBase As ConexionBD, idRegistro As Long, valorFiltro As String) As Double
        Dim resultado As Double = 0
        Dim sql As String = StringPool.DecodeString(214218) & idRegistro
        ' The filter text goes through the same Replace substitution used by the other text-keyed
        ' queries before it is enclosed between pooled fragments.
        If valorFiltro <> StringPool.DecodeString(15317) Then sql = StringPool.DecodeString(214305) & idRegistro & StringPool.DecodeString(214414) & Replace(valorFiltro, StringPool.DecodeString(1098), StringPool.DecodeString(217555)) & StringPool.DecodeString(1098)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(98899))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' A null column value becomes an empty string instead of raising on the String conversion.
    ''' </summary>
    Friend Function GetStringValueOrEmpty(cBase As ConexionBD, numero As Long) As String
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(214453) & numero
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(4282))), "", dtAux(StringPool.DecodeString(4282)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Fills three ByRef outputs and a return value from one row. The parameter order (second,
    ''' fourth, third) differs from the assignment order, so callers must match by name.
    ''' </summary>
    Public Function ReadRecordDetails(cBase As ConexionBD, idRegistro As Long, ByRef segundoValor As String, ByRef cuartoValor As String, ByRef tercerValor As String) As String
        Dim dtAux As DataTableReader
        Dim resultado As String = ""
        ' Outputs are cleared first, so a key of zero or less, or a missing row, still leaves
        ' every output empty instead of keeping the caller's earlier values.
        segundoValor = ""
        tercerValor = ""
        cuartoValor = ""
        If idRegistro > 0 Then
            Dim sql As String = StringPool.DecodeString(214542) & idRegistro
            dtAux = cBase.ConsultaBD_DataTableReader(sql)
            If dtAux.Read Then
                resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(214702))), "", dtAux(StringPool.DecodeString(214702)))
                segundoValor = IIf(IsDBNull(dtAux(StringPool.DecodeString(214721))), "", dtAux(StringPool.DecodeString(214721)))
                tercerValor = IIf(IsDBNull(dtAux(StringPool.DecodeString(214740))), "", dtAux(StringPool.DecodeString(214740)))
                cuartoValor = IIf(IsDBNull(dtAux(StringPool.DecodeString(214759))), "", dtAux(StringPool.DecodeString(214759)))
            End If
            dtAux.Close()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Returns a pooled default label when idRegistro is zero or less or no row matches; valorExtra
    ''' is empty in those cases.
    ''' </summary>
    Public Function ReadRecordLabel(cBase As ConexionBD, idRegistro As Long, ByRef valorExtra As String) As String
        Dim dtAux As DataTableReader
        Dim resultado As String = StringPool.DecodeString(24486)
        valorExtra = ""
        If idRegistro > 0 Then
            Dim sql As String = StringPool.DecodeString(214778) & idRegistro
            dtAux = cBase.ConsultaBD_DataTableReader(sql)
            If dtAux.Read Then
                ' The label joins two columns with the same pooled separator that FormatInitials
                ' uses as its split character.
                resultado = dtAux(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & dtAux(StringPool.DecodeString(214895))
                valorExtra = IIf(IsDBNull(dtAux(StringPool.DecodeString(214914))), "", dtAux(StringPool.DecodeString(214914)))
            End If
            dtAux.Close()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Shares its query and column with the unfiltered branch of GetNumericValueFiltered; returns 0
    ''' when no row exists.
    ''' </summary>
    Friend Function GetDoubleById(cBase As ConexionBD, idRegistro As Long) As Double
        Dim resultado As Double = 0
        Dim sql As String = StringPool.DecodeString(214218) & idRegistro
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(98899))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns 0 when no row matches, which callers cannot tell apart from a stored zero.
    ''' </summary>
    Friend Function GetIntegerById(cBase As ConexionBD, idRegistro As Long) As Integer
        Dim resultado As Integer = 0
        Dim sql As String = StringPool.DecodeString(214921) & idRegistro
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(4379))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Existence is decided only by whether a first row is returned; the row's columns are never
    ''' read.
    ''' </summary>
    Friend Function ExistsById(cBase As ConexionBD, idRegistro As Long) As Boolean
        Dim resultado As Boolean = False
        Dim sql As String = StringPool.DecodeString(215040) & idRegistro
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = True
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Joins each row as value, separator, first character of a second column, then a trailing
    ''' delimiter; alternativa swaps in a different leading query fragment with the same keys and
    ''' tail.
    ''' </summary>
    Friend Function JoinRowValues(cBase As ConexionBD, idRegistro As Long, idSecundario As Long, tipo As String, alternativa As Boolean) As String
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(215198) & idRegistro & StringPool.DecodeString(215492) & idSecundario & StringPool.DecodeString(215535) & tipo & StringPool.DecodeString(215578)
        If alternativa Then sql = StringPool.DecodeString(215615) & idRegistro & StringPool.DecodeString(215492) & idSecundario & StringPool.DecodeString(215535) & tipo & StringPool.DecodeString(215578)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        While dtAux.Read
            ' Left(...,1) keeps one character, and a null second column adds nothing, so row (A,
            ' "Bx") contributes A + sep + B + delim.
            resultado = resultado & dtAux(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & Left(IIf(IsDBNull(dtAux(StringPool.DecodeString(214895))), "", dtAux(StringPool.DecodeString(214895))), 1) & StringPool.DecodeString(21792)
        End While
        ' Drops the final character, the trailing delimiter from the last row. With no rows the
        ' string stays empty because the length check fails.
        If resultado.Length > 1 Then resultado = resultado.Substring(0, resultado.Length - 1)
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Builds two parallel delimited lists from the same rows, so position n in the return value
    ''' pairs with position n in valoresPareados.
    ''' </summary>
    Friend Function JoinRowValuesPaired(cBase As ConexionBD, idRegistro As Long, idSecundario As Long, tipo As String, ByRef valoresPareados As String) As String
        valoresPareados = ""
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(215917) & idRegistro & StringPool.DecodeString(215492) & idSecundario & StringPool.DecodeString(215535) & tipo & StringPool.DecodeString(216323)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        While dtAux.Read
            ' The delimiter is prefixed to each item, so two rows X and Y produce delim+X+delim+Y
            ' before the leading character is removed.
            resultado = resultado & StringPool.DecodeString(21792) & dtAux(StringPool.DecodeString(216410))
            valoresPareados = valoresPareados & StringPool.DecodeString(21792) & dtAux(StringPool.DecodeString(5935))
        End While
        dtAux.Close()
        ' Mid(...,2) removes the leading delimiter from both lists. With no rows the return value
        ' becomes the pooled marker, while valoresPareados stays empty.
        If resultado.Length > 0 Then
            resultado = Mid(resultado, 2)
            valoresPareados = Mid(valoresPareados, 2)
        Else
            resultado = StringPool.DecodeString(15317)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Returns True if a row exists and writes the amount to importe, using 0 for null. When no row
    ''' is found, importe keeps whatever value the caller passed in.
    ''' </summary>
    Friend Function TryGetAmount(cBase As ConexionBD, idRegistro As Long, ByRef importe As Double, Optional marca As Boolean = False) As Boolean
        Dim resultado As Boolean = False
        ' Concatenating a Boolean into the SQL writes it as its String form, True or False.
        Dim sql As String = StringPool.DecodeString(216435) & idRegistro & StringPool.DecodeString(216544) & marca
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then
            resultado = True
            importe = IIf(IsDBNull(dtAux(StringPool.DecodeString(5958))), 0, dtAux(StringPool.DecodeString(5958)))
        End If
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' The query is keyed by idDocumento followed by idLinea; a null amount column gives 0.
    ''' </summary>
    Friend Function GetDoubleByTwoKeys(cBase As ConexionBD, codigo As String, idLinea As Long, idDocumento As Long) As Double
        Dim resultado As Double = 0
        Dim sql As String = StringPool.DecodeString(216589) & idDocumento & StringPool.DecodeString(216903) & idLinea
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(8138))), 0, dtAux(StringPool.DecodeString(8138)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Collects one column from every matching row into a delimited string; a non-empty filter
    ''' appends an extra condition through the same Replace substitution used elsewhere.
    ''' </summary>
    Friend Function ListValuesJoined(cBase As ConexionBD, idRegistro As Long, filter As String) As String
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(216976) & idRegistro
        If filter <> "" Then sql = sql & StringPool.DecodeString(22991) & Replace(filter, StringPool.DecodeString(1098), StringPool.DecodeString(217555)) & StringPool.DecodeString(1098)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        While dtAux.Read
            resultado = resultado & StringPool.DecodeString(18597) & dtAux(StringPool.DecodeString(11984))
        End While
        dtAux.Close()
        ' Mid from position 4 removes the first three characters of the accumulated text; with no
        ' rows the empty string stays empty.
        resultado = Mid(resultado, 4)
        Return resultado
    End Function

    ''' <summary>
    ''' Returns 0 both for a missing row and for a null column.
    ''' </summary>
    Friend Function GetDoubleByKey(cBase As ConexionBD, idRegistro As Long) As Double
        Dim resultado As Double = 0
        Dim sql As String = StringPool.DecodeString(217097) & idRegistro
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(217239))), 0, dtAux(StringPool.DecodeString(217239)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Shares its query and column with GetStringById but returns a Date. A null column falls back
    ''' to the same pooled default used to initialise resultado.
    ''' </summary>
    Public Function GetDateById(cBase As ConexionBD, idRegistro As Long) As Date
        ' The default is converted from a pooled string with CDate, so it follows the current
        ' culture's date parsing.
        Dim resultado As Date = CDate(StringPool.DecodeString(217262))
        Dim sql As String = StringPool.DecodeString(217279) & idRegistro
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        ' IIf evaluates both branches; the chosen value is converted implicitly to Date when it is
        ' assigned.
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(217421))), StringPool.DecodeString(217262), dtAux(StringPool.DecodeString(217421)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Reads the same column as GetDateById, returned as text, with an empty string for null or a
    ''' missing row.
    ''' </summary>
    Public Function GetStringById(cBase As ConexionBD, idRegistro As Long) As String
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(217279) & idRegistro
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(217421))), "", dtAux(StringPool.DecodeString(217421)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Pure check with no database access: true if codigo contains one pooled substring or equals
    ''' one of three pooled codes. A Nothing codigo raises on Contains.
    ''' </summary>
    Public Function IsSpecialCode(codigo As String) As Boolean
        ' Or evaluates every comparison without short-circuiting; the result is the same as OrElse
        ' because none of them has side effects.
        If codigo.Contains(StringPool.DecodeString(63820)) Or codigo = StringPool.DecodeString(23075) Or codigo = StringPool.DecodeString(63841) Or codigo = StringPool.DecodeString(63858) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up valor and returns the stored replacement when it is non-null and non-empty,
    ''' otherwise valor itself. When no row exists, valor is inserted through CreateValue.
    ''' </summary>
    Public Function GetOrCreateValue(cBase As ConexionBD, valor As String) As String
        Dim resultado As String = valor
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(StringPool.DecodeString(217442) & Replace(valor, StringPool.DecodeString(1098), StringPool.DecodeString(217555)) & StringPool.DecodeString(1098))
        If dtAux.Read Then
            ' A row with a null or empty column still counts as existing, so no insert occurs and
            ' valor is returned unchanged.
            If Not IsDBNull(dtAux(StringPool.DecodeString(217560))) Then
                If dtAux(StringPool.DecodeString(217560)).ToString.Length > 0 Then resultado = dtAux(StringPool.DecodeString(217560)).ToString
            End If
        Else
            ' The insert runs before dtAux is closed, so the lookup reader is still open while
            ' CreateValue issues its own query and write.
            CreateValue(cBase, valor)
        End If
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Computes the next id as the current maximum plus one, then inserts it with the substituted
    ''' valor.
    ''' </summary>
    Private Sub CreateValue(cBase As ConexionBD, valor As String)
        Dim nuevoId As Long = 1
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(StringPool.DecodeString(217581))
        ' A null maximum gives 0 + 1 = 1, and no row keeps the initial 1; a maximum of 41 gives
        ' 42.
        If dtAux.Read Then nuevoId = IIf(IsDBNull(dtAux(StringPool.DecodeString(217688))), 0, dtAux(StringPool.DecodeString(217688))) + 1
        dtAux.Close()
        Dim filas As Integer = cBase.GrabacionBD(StringPool.DecodeString(217701) & nuevoId & StringPool.DecodeString(217816) & Replace(valor, StringPool.DecodeString(1098), StringPool.DecodeString(217555)) & StringPool.DecodeString(24883))
    End Sub

    ''' <summary>
    ''' True only when the first column of the first row is greater than zero; a missing row gives
    ''' False.
    ''' </summary>
    Friend Function HasRecords(cBase As ConexionBD) As Boolean
        Dim resultado As Boolean = False
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(StringPool.DecodeString(217821))
        If dtAux.Read Then
            If dtAux(StringPool.DecodeString(217904)) > 0 Then resultado = True
        End If
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Abbreviates a name split on a pooled separator: the first part is kept whole, and the second
    ''' and third parts become their first character followed by a pooled suffix.
    ''' </summary>
    Public Function FormatInitials(nombre As String) As String
        Dim resultado As String = Trim(nombre)
        If resultado.Length > 0 Then
            ' Input without the separator is returned trimmed but otherwise unchanged; an empty or
            ' blank string returns empty.
            If resultado.Contains(StringPool.DecodeString(4295)) Then
                Dim partes As String() = Split(resultado, StringPool.DecodeString(4295))
                ' The separator is appended even when the second part is empty, so "A" + sep + ""
                ' gives "A" + sep.
                resultado = partes(0) & StringPool.DecodeString(4295)
                If partes.Count > 1 Then
                    ' For parts ["Ana", "Bel", "Cruz"] this builds Ana + sep + B + suffix, and the
                    ' next step adds sep + C + suffix; parts after the third are dropped.
                    If partes(1).Length > 0 Then resultado = resultado & partes(1).Substring(0, 1) & StringPool.DecodeString(4528)
                End If
                If partes.Count > 2 Then
                    If partes(2).Length > 0 Then resultado = resultado & StringPool.DecodeString(4295) & partes(2).Substring(0, 1) & StringPool.DecodeString(4528)
                End If
            End If
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Returns a value summed over a date range, optionally limited to selectedId and an extra raw
    ''' filter; 0 for null or no row.
    ''' </summary>
    Public Function GetSumByDateRange(cBase As ConexionBD, fechaDesde As Date, fechaHasta As Date, selectedId As String, filter As String) As Double
        Dim resultado As Double = 0
        Dim formatoFecha As String = StringPool.DecodeString(4531)
        ' The date format switches to an alternative pooled pattern when the lowercased connection
        ' string contains either of two markers, so the literal matches the connected database.
        If LCase(cBase._conexion.ConnectionString).Contains(StringPool.DecodeString(4706)) Or LCase(cBase._conexion.ConnectionString).Contains(StringPool.DecodeString(4715)) Then formatoFecha = StringPool.DecodeString(4730)
        ' selectedId must be numeric because CDbl raises otherwise; "-1" or lower omits the id
        ' condition, and "5" adds it wrapped in pooled fragments.
        Dim sql As String = StringPool.DecodeString(68922) & Format(fechaDesde, formatoFecha) & StringPool.DecodeString(1021) & Format(fechaHasta, formatoFecha) & StringPool.DecodeString(7637) & IIf(CDbl(selectedId) > -1, StringPool.DecodeString(7713) & selectedId & StringPool.DecodeString(1098), "")
        ' The filter is inserted verbatim between two pooled fragments, with none of the Replace
        ' substitution used elsewhere, so callers supply finished SQL text.
        If filter <> "" Then sql = sql & StringPool.DecodeString(40327) & filter & StringPool.DecodeString(40483)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(37752))), 0, dtAux(StringPool.DecodeString(37752)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Same date-format, id and filter rules as GetSumByDateRange, but starts from a different
    ''' query; both read the result from the same column.
    ''' </summary>
    Public Function GetTotalByDateRange(cBase As ConexionBD, fechaDesde As Date, fechaHasta As Date, selectedId As String, filter As String) As Double
        Dim resultado As Double = 0
        Dim formatoFecha As String = StringPool.DecodeString(4531)
        If LCase(cBase._conexion.ConnectionString).Contains(StringPool.DecodeString(4706)) Or LCase(cBase._conexion.ConnectionString).Contains(StringPool.DecodeString(4715)) Then formatoFecha = StringPool.DecodeString(4730)
        Dim sql As String = StringPool.DecodeString(69205) & Format(fechaDesde, formatoFecha) & StringPool.DecodeString(1021) & Format(fechaHasta, formatoFecha) & StringPool.DecodeString(7637) & IIf(CDbl(selectedId) > -1, StringPool.DecodeString(7713) & selectedId & StringPool.DecodeString(1098), "")
        If filter <> "" Then sql = sql & StringPool.DecodeString(40327) & filter & StringPool.DecodeString(40483)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = IIf(IsDBNull(dtAux(StringPool.DecodeString(37752))), 0, dtAux(StringPool.DecodeString(37752)))
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' True when a row exists for idRegistro on the given date, with the date formatted by the same
    ''' connection-string rule as the range totals.
    ''' </summary>
    Friend Function ExistsOnDate(cBase As ConexionBD, idRegistro As Long, fecha As Date, idSecundario As Long) As Boolean
        Dim resultado As Boolean = False
        Dim formatoFecha As String = StringPool.DecodeString(4531)
        If LCase(cBase._conexion.ConnectionString).Contains(StringPool.DecodeString(4706)) Or LCase(cBase._conexion.ConnectionString).Contains(StringPool.DecodeString(4715)) Then formatoFecha = StringPool.DecodeString(4730)
        ' The query contains only idRegistro and the formatted date; idSecundario does not appear
        ' in the SQL.
        Dim sql As String = StringPool.DecodeString(217921) & idRegistro & StringPool.DecodeString(218067) & Format(fecha, formatoFecha) & StringPool.DecodeString(7637)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = True
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns two columns joined by the pooled separator and writes an amount to importe. Both
    ''' stay empty or 0 when no row matches the id and the substituted code.
    ''' </summary>
    Friend Function GetDescriptionAndAmount(cBase As ConexionBD, idRegistro As Long, codigo As String, ByRef importe As Double) As String
        importe = 0
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(218110) & idRegistro & StringPool.DecodeString(218664) & Replace(codigo, StringPool.DecodeString(1098), StringPool.DecodeString(217555)) & StringPool.DecodeString(1098)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then
            ' Uses the same separator and column pair as GetConcatenatedLookup, but both values
            ' come from a single row.
            resultado = dtAux(StringPool.DecodeString(213417)) & StringPool.DecodeString(18597) & dtAux(StringPool.DecodeString(4282))
            importe = dtAux(StringPool.DecodeString(98899))
        End If
        dtAux.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns one column of the first row for the id, or an empty string when no row matches.
    ''' </summary>
    Public Function GetFirstColumnById(cBase As ConexionBD, idRegistro As Long) As String
        Dim resultado As String = ""
        Dim sql As String = StringPool.DecodeString(218739) & idRegistro & StringPool.DecodeString(218866)
        Dim dtAux As DataTableReader = cBase.ConsultaBD_DataTableReader(sql)
        If dtAux.Read Then resultado = dtAux(StringPool.DecodeString(218907))
        dtAux.Close()
        Return resultado
    End Function

End Module
End Namespace
