' Provides data helpers for a form: choosing the next identifier and movement code, copying a
' record to a second connection, and filling a grid with grouped report text. Queries come from
' StringTable entries and run through Utilidades.ConexionBD readers, with values spliced into the
' SQL text and passed through EscapeSqlText where they are text. AssignNextCode calls
' QueryLongValue repeatedly to probe candidate codes. LoadReportIntoGrid merges adjacent matching
' rows into blocks and passes each block to AddGroupedRows, which slices it into grid rows. Both
' of those choose alternate SQL or date formats when the lowercased connection string contains
' either of two StringTable markers.
Imports Clientes
Imports System.Text
Namespace Global.App.Reports
Module DataHelpers
    ''' <summary>
    ''' codigoIdentificador is ByRef, so the caller's variable receives the identifier from the
    ''' first query, and the TextBox ends up holding the chosen movement code.
    ''' </summary>
    Public Sub AssignNextCode(conexion As Utilidades.ConexionBD, ByRef codigoIdentificador As Long, codigoMovimientoBox As TextBox)
        Dim consulta = StringTable.GetString(70580)
        Dim lector = conexion.ConsultaBD_DataTableReader(consulta)
        Dim codigoEncontrado As Long
        Dim digitos As Integer
        With lector
            If .Read Then
                ' A null digit-count column falls back to a constant, so the threshold test below
                ' still has a value to compare.
                digitos = CInt(IIf(IsDBNull(.Item(StringTable.GetString(70703))), IntConstants.GetInt32(27588), .Item(StringTable.GetString(70703))))
                ' The identifier comes from the stored column plus an increment only when the
                ' digit count is above the threshold. A null stored value gives a constant
                ' instead, and Long.Parse throws if the stored text is not a whole number.
                If digitos > IntConstants.GetInt32(27592) Then
                    codigoIdentificador = CLng(If(IsDBNull(.Item(StringTable.GetString(70720))), IntConstants.GetInt32(27596), Long.Parse(CStr(.Item(StringTable.GetString(70720)))) + IntConstants.GetInt32(27600)))
                Else
                    codigoIdentificador = IntConstants.GetInt32(27604)
                End If
            Else
                ' If the first query returns no row at all, the identifier is set to a separate
                ' constant.
                codigoIdentificador = IntConstants.GetInt32(27608)
            End If
            ' The reader is closed before the same connection is used for the next query.
            .Close()
        End With
        ' The lowercased connection string is matched against two markers to pick an alternate
        ' query text. Only the connection string is lowercased, so each marker must match as
        ' written.
        consulta = StringTable.GetString(70727)
        If LCase(conexion._conexion.ConnectionString).Contains(StringTable.GetString(324)) _
        Or LCase(conexion._conexion.ConnectionString).Contains(StringTable.GetString(333)) Then
            consulta = StringTable.GetString(70933)
        End If
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        With lector
            If .Read Then
                ' Each test turns the condition into 1 or 0 and compares it with a constant. Which
                ' branch runs for null or numeric column values therefore depends on those
                ' constants.
                If If(IsDBNull(.Item(StringTable.GetString(71163))), 1, 0) = IntConstants.GetInt32(27612) Then
                    If If(IsNumeric(.Item(StringTable.GetString(71163))), 1, 0) = IntConstants.GetInt32(27616) Then
                        codigoMovimientoBox.Text = ""
                    Else
                        ' The column value plus a constant step becomes the starting candidate
                        ' code.
                        codigoMovimientoBox.Text = CStr(.Item(StringTable.GetString(71163)) + IntConstants.GetInt32(27620))
                    End If
                Else
                    ' The same fallback text is used here and when no row is returned.
                    codigoMovimientoBox.Text = StringTable.GetString(37300)
                End If
            Else
                codigoMovimientoBox.Text = StringTable.GetString(37300)
            End If
            .Close()
        End With
        ' QueryLongValue looks up the candidate code together with the identifier. A result above
        ' the threshold means the candidate is taken.
        codigoEncontrado = QueryLongValue(conexion, codigoMovimientoBox.Text, codigoIdentificador)
        If codigoEncontrado > IntConstants.GetInt32(27624) Then
            ' The candidate is replaced by the value found, and that value is probed again.
            codigoMovimientoBox.Text = CStr(codigoEncontrado)
            If QueryLongValue(conexion, codigoMovimientoBox.Text, codigoIdentificador) > IntConstants.GetInt32(27628) Then
                ' Each pass adds the step constant and writes the candidate back into the TextBox.
                ' The TextBox therefore ends with the first candidate whose probe result is no
                ' longer above the threshold.
                Dim li_codigo_movimiento As Long = codigoEncontrado + IntConstants.GetInt32(27632)
                codigoMovimientoBox.Text = CStr(li_codigo_movimiento)
                Do While QueryLongValue(conexion, codigoMovimientoBox.Text, codigoIdentificador) > IntConstants.GetInt32(27640)
                    li_codigo_movimiento = li_codigo_movimiento + IntConstants.GetInt32(27636)
                    codigoMovimientoBox.Text = CStr(li_codigo_movimiento)
                Loop
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the query from fixed pieces, the code text inserted as given, and the identifier. It
    ''' returns the named column from the first row, or a default constant when no row comes back.
    ''' </summary>
    Public Function QueryLongValue(conexion As Utilidades.ConexionBD, codigoMovimiento As String, codigoIdentificador As Long) As Long
        With conexion
            Dim lector = .ConsultaBD_DataTableReader(String.Concat(
                StringTable.GetString(71172) _
                       , codigoMovimiento _
                       , StringTable.GetString(71275) _
                       , CStr(codigoIdentificador) _
                       , StringTable.GetString(71308)))
            Dim l_Codigo_Movimiento As Long = IntConstants.GetInt32(27668)
            If lector.Read Then l_Codigo_Movimiento = CLng(lector.Item(StringTable.GetString(21501)))
            ' Closing here frees the connection for the next probe in AssignNextCode's loop.
            lector.Close()
            Return l_Codigo_Movimiento
        End With
    End Function
    ''' <summary>
    ''' Returns the first row's name column as text, or an empty string when the lookup finds no
    ''' row.
    ''' </summary>
    Public Function GetNameById(conexion As Utilidades.ConexionBD, codigoIdentificador As Long) As String
        Dim respuesta As String = ""
        With conexion
            Dim lector = .ConsultaBD_DataTableReader(StringTable.GetString(71347) & codigoIdentificador)
            If lector.Read Then
                respuesta = CStr(lector.Item(StringTable.GetString(71485)))
            End If
        End With
        Return respuesta
    End Function
    ''' <summary>
    ''' Reads the source record for the identifier and then a user row. Nothing is written unless
    ''' both readers return a row.
    ''' </summary>
    Public Sub InsertDetailRecord(conexion As Utilidades.ConexionBD, conexionDestino As OleDb.OleDbConnection, codigoIdentificador As Long)
        Dim lf_observaciones = StringTable.GetString(71492)
        Dim consulta As String = StringTable.GetString(71509) & CStr(codigoIdentificador)
        Dim movimiento = conexion.ConsultaBD_DataTableReader(consulta)
        If movimiento.Read Then
            ' A null observations column becomes an empty string before it is escaped into the
            ' insert.
            Dim observaciones As String = CStr(IIf(IsDBNull(movimiento.Item(StringTable.GetString(36569))), "", movimiento.Item(StringTable.GetString(36569))))
            Dim usuario = conexion.ConsultaBD_DataTableReader(StringTable.GetString(71586))
            If usuario.Read Then
                ' The destination connection is opened only when its ConnectionState, compared as
                ' an integer, matches the constant.
                If If(CInt(conexionDestino.State) = IntConstants.GetInt32(27672), 1, 0) = IntConstants.GetInt32(27676) Then conexionDestino.Open()
                Dim grabacion As New Utilidades.ConexionBD(conexionDestino)
                ' A fixed statement runs on the destination before the insert is built.
                grabacion.GrabacionBD(StringTable.GetString(71750))
                Dim separador As String, lf_descripcion_usuario As String
                separador = ""
                lf_descripcion_usuario = ""
                ' A user description is included only when its column is non-null and longer than
                ' the threshold. The separator then adds an extra column to the insert, and the
                ' quoted description supplies the matching value.
                If If(IsDBNull(usuario.Item(StringTable.GetString(71795))), 1, 0) = IntConstants.GetInt32(27680) Then
                    If usuario.Item(StringTable.GetString(71795)).ToString.Length > IntConstants.GetInt32(27684) Then
                        separador = StringTable.GetString(71826)
                        lf_descripcion_usuario = CStr(StringTable.GetString(37471) & EscapeSqlText(usuario.Item(StringTable.GetString(71795))) & StringTable.GetString(2909))
                        lf_observaciones = StringTable.GetString(71839)
                    End If
                End If
                ' Each value goes through EscapeSqlText, so embedded single quotes are doubled;
                ' for example, it's becomes it''s. When there is no description, the separator and
                ' description are empty and the statement has no description column.
                consulta = CStr(StringTable.GetString(71854) & separador & StringTable.GetString(71961) _
                    & EscapeSqlText(movimiento.Item(StringTable.GetString(21469))) & StringTable.GetString(3076) & EscapeSqlText(movimiento.Item(StringTable.GetString(21482))) _
                    & StringTable.GetString(71986) & StringTable.GetString(2909) & EscapeSqlText(observaciones) _
                    & StringTable.GetString(71986) & StringTable.GetString(2909) & EscapeSqlText(usuario.Item(StringTable.GetString(21469))) _
                    & StringTable.GetString(71986) & StringTable.GetString(2909) & EscapeSqlText(usuario.Item(StringTable.GetString(1779))) _
                    & StringTable.GetString(3076) & EscapeSqlText(usuario.Item(StringTable.GetString(36545))) _
                    & StringTable.GetString(3076) & EscapeSqlText(usuario.Item(StringTable.GetString(36507))) _
                    & StringTable.GetString(3076) & EscapeSqlText(usuario.Item(StringTable.GetString(36526))) _
                    & StringTable.GetString(71993) & lf_descripcion_usuario & StringTable.GetString(71998))
                Dim filasGrabadas = grabacion.GrabacionBD(consulta)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A date range is added to the query only when both dates differ from the tick values the
    ''' constants give.
    ''' </summary>
    Public Sub LoadReportIntoGrid(conexion As OleDb.OleDbConnection, codigoIdentificador As Long, rejilla As DataGridView, codigoProducto As String, filtrarPorProducto As Boolean, Optional fechaDesde As Date = #1/1/1900#, Optional fechaHasta As Date = #1/1/1900#)
        Dim li_total_registros As Long = IntConstants.GetInt32(27688) : Dim ldt_movimientos As OleDb.OleDbDataAdapter : Dim datos As New DataSet
        Dim consulta As String
        Dim ldt_fecha_anterior As String = "", ls_grupo_anterior As String = ""
        Dim ls_cabecera As String
        Dim ls_texto As String = "", li_movimiento_anterior As String = "", ls_etiqueta As String = ""
        Dim ldt_fecha_actual As String, ls_grupo_actual As String
        ' The connection-string markers decide two things: the date format and which pair of
        ' delimiter pieces wraps the formatted dates.
        Dim formato_fecha As String = StringTable.GetString(20932) : Dim actualizar_formato_cadena_fecha = IntConstants.GetInt32(27692) <> 0
        If LCase(conexion.ConnectionString).Contains(StringTable.GetString(324)) _
        Or LCase(conexion.ConnectionString).Contains(StringTable.GetString(333)) Then
            actualizar_formato_cadena_fecha = IntConstants.GetInt32(27696) <> 0
            formato_fecha = StringTable.GetString(20953)
        End If
        ls_cabecera = ""
        ' When filtering by product, the escaped product code is added to the query.
        If filtrarPorProducto Then
            consulta = String.Concat(StringTable.GetString(72001) _
                                     , CStr(codigoIdentificador) _
                                     , StringTable.GetString(72515), EscapeSqlText(codigoProducto), StringTable.GetString(2909))
        Else
            consulta = String.Concat(StringTable.GetString(72584) _
                                     , CStr(codigoIdentificador), StringTable.GetString(73100))
        End If
        If fechaDesde <> New Date(IntConstants.GetInt64(27724)) And fechaHasta <> New Date(IntConstants.GetInt64(27736)) Then
            If actualizar_formato_cadena_fecha Then
                consulta = String.Concat(consulta _
                                         , StringTable.GetString(73105), Format(fechaDesde, formato_fecha) _
                                         , StringTable.GetString(73148), Format(fechaHasta, formato_fecha), StringTable.GetString(73163))
            Else
                consulta = String.Concat(consulta _
                                         , StringTable.GetString(73168), Format(fechaDesde, formato_fecha) _
                                         , StringTable.GetString(26298), Format(fechaHasta, formato_fecha), StringTable.GetString(73211))
            End If
        End If
        ' The closing clause is appended last, after the optional date range.
        consulta = consulta & StringTable.GetString(73216)
        ldt_movimientos = New OleDb.OleDbDataAdapter(consulta, conexion)
        ' The grid rows are cleared before refilling, so a result with too few rows leaves the
        ' grid empty.
        datos.Reset() : ldt_movimientos.Fill(datos, StringTable.GetString(73446)) : rejilla.Rows.Clear()
        ' Column count, visibility and sizing are set up only when the result has more rows than
        ' the constant.
        If datos.Tables.Item(StringTable.GetString(73446)).Rows.Count > IntConstants.GetInt32(27804) Then
            rejilla.ColumnCount = IntConstants.GetInt32(27808)
            rejilla.Columns(IntConstants.GetInt32(27812)).Visible = IntConstants.GetInt32(27816) <> 0
            rejilla.Columns(IntConstants.GetInt32(27820)).Visible = IntConstants.GetInt32(27824) <> 0
            rejilla.Columns(IntConstants.GetInt32(27828)).Visible = IntConstants.GetInt32(27832) <> 0
            rejilla.ColumnHeadersVisible = IntConstants.GetInt32(27836) <> 0 : rejilla.RowHeadersVisible = IntConstants.GetInt32(27840) <> 0
            rejilla.Columns(IntConstants.GetInt32(27844)).AutoSizeMode = CType(IntConstants.GetInt32(27848), DataGridViewAutoSizeColumnMode) : rejilla.Columns(IntConstants.GetInt32(27852)).FillWeight = IntConstants.GetSingle(27856)
            rejilla.Columns(IntConstants.GetInt32(27860)).AutoSizeMode = CType(IntConstants.GetInt32(27864), DataGridViewAutoSizeColumnMode)
            ' The Long counter is narrowed with CInt to index the DataRow collection.
            Do While li_total_registros < datos.Tables.Item(StringTable.GetString(73446)).Rows.Count
                ldt_fecha_actual = CStr(IIf(IsDBNull(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(40387))), "", datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(40387))))
                ls_grupo_actual = CStr(IIf(IsDBNull(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21469))), "", datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21469))))
                ' Only adjacent rows with the same date text and group text merge into one block.
                ' The grouping therefore depends on the row order the query returns. A separator
                ' is added before a row's text when its flag column equals the constant.
                If ldt_fecha_anterior = ldt_fecha_actual And ls_grupo_anterior = ls_grupo_actual Then
                    If datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(4795)) = IntConstants.GetInt32(27884) Then ls_texto &= StringTable.GetString(23794)
                    ls_texto = CStr(ls_texto & datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(73473)))
                Else
                    ' A change of date or group flushes the previous block. On the first row the
                    ' text is still empty, so AddGroupedRows adds nothing.
                    AddGroupedRows(ls_texto, ldt_fecha_anterior, li_movimiento_anterior, rejilla, ls_etiqueta)
                    li_movimiento_anterior = CStr(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(2912)))
                    ldt_fecha_anterior = CStr(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(40387)))
                    ls_grupo_anterior = CStr(IIf(IsDBNull(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21469))), "", datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21469))))
                    ' The label is the group column (or a fallback when null), a separator, and a
                    ' Mid slice of the second column (also with a fallback when null).
                    ls_etiqueta = CStr(IIf(IsDBNull(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21469))), StringTable.GetString(4778), datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21469))) _
                        & StringTable.GetString(3076) _
                        & Mid(CStr(IIf(IsDBNull(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21482))), StringTable.GetString(73496), datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(21482)))), IntConstants.GetInt32(27892), IntConstants.GetInt32(27896)))
                    ls_texto = CStr(datos.Tables.Item(StringTable.GetString(73446)).Rows(CInt(li_total_registros)).Item(StringTable.GetString(73473)))
                End If
                li_total_registros = li_total_registros + IntConstants.GetInt32(27900)
            Loop
            ' The last block has no following row to trigger a flush, so it is flushed after the
            ' loop.
            AddGroupedRows(ls_texto, ldt_fecha_anterior, li_movimiento_anterior, rejilla, ls_etiqueta)
        End If
    End Sub
    ''' <summary>
    ''' Writes a merged block into the grid as one row per slice of text.
    ''' </summary>
    Public Sub AddGroupedRows(texto As String, fecha As String, movimiento As String, rejilla As DataGridView, etiqueta As String)
        Dim posicion As Integer : Dim longitud As Integer : Dim cadena As String, fragmento As String, copia As String : cadena = "" : fragmento = "" : copia = ""
        ' copia keeps the text after this first replacement but before the separator is replaced
        ' by the split marker.
        texto = Replace(texto, StringTable.GetString(23996), StringTable.GetString(23993), IntConstants.GetInt32(27904), IntConstants.GetInt32(27908), CType(IntConstants.GetInt32(27912), CompareMethod))
        copia = texto : texto = Replace(texto, StringTable.GetString(23794), StringTable.GetString(73513), IntConstants.GetInt32(27916), IntConstants.GetInt32(27920), CType(IntConstants.GetInt32(27924), CompareMethod))
        ' Empty text adds no rows, which is why the empty first flush from LoadReportIntoGrid has
        ' no effect.
        If texto <> "" Then
            cadena = String.Concat(etiqueta, StringTable.GetString(73518), texto)
            longitud = IntConstants.GetInt32(27936) : posicion = IntConstants.GetInt32(27940)
            ' Mid is 1-based. posicion advances by longitud each pass until it reaches the length
            ' of label plus text.
            Do While posicion < Len(cadena)
                longitud = IntConstants.GetInt32(27944) : fragmento = Mid(cadena, posicion, longitud)
                ' When the fixed-width slice contains the split marker, the slice is cut just
                ' before it. longitud then grows so that the next start skips past the marker.
                If InStr(fragmento, StringTable.GetString(73513), CType(IntConstants.GetInt32(27948), CompareMethod)) <> IntConstants.GetInt32(27952) Then
                    longitud = InStr(fragmento, StringTable.GetString(73513), CType(IntConstants.GetInt32(27956), CompareMethod)) - IntConstants.GetInt32(27960)
                    fragmento = Mid(fragmento, IntConstants.GetInt32(27964), longitud)
                    longitud = longitud + IntConstants.GetInt32(27968)
                End If
                ' A further string is stripped from the slice. If the slice then begins with the
                ' given prefix, its leading characters are dropped.
                fragmento = Replace(fragmento, StringTable.GetString(73523), "", IntConstants.GetInt32(27972), IntConstants.GetInt32(27976), CType(IntConstants.GetInt32(27980), CompareMethod))
                If If(fragmento Is Nothing, 1, 0) = IntConstants.GetInt32(27984) Then
                    If fragmento.Length > IntConstants.GetInt32(27988) Then
                        If fragmento.Substring(IntConstants.GetInt32(27992), IntConstants.GetInt32(27996)) = StringTable.GetString(73526) Then fragmento = Mid(fragmento, IntConstants.GetInt32(28008))
                    End If
                End If
                Dim fila = New DataGridViewRow
                fila.CreateCells(rejilla)
                With fila
                    ' Every row carries the blank cell, the slice, the movement, the full copia
                    ' text and the date.
                    .Cells(IntConstants.GetInt32(28012)).Value = "" : .Cells(IntConstants.GetInt32(28016)).Value = fragmento
                    .Cells(IntConstants.GetInt32(28020)).Value = movimiento : .Cells(IntConstants.GetInt32(28024)).Value = copia : .Cells(IntConstants.GetInt32(28028)).Value = fecha
                    ' An extra date cell is filled only on the first slice, when posicion still
                    ' equals its starting constant.
                    If posicion = IntConstants.GetInt32(28032) Then .Cells(IntConstants.GetInt32(28036)).Value = fecha
                End With
                ' Rows are inserted at an offset from the end of the grid rather than appended.
                rejilla.Rows.Insert(rejilla.Rows.Count - IntConstants.GetInt32(28040), fila)
                posicion = longitud + posicion
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Sets visibility only when the text contains the marker. Otherwise the panel's current
    ''' visibility is left unchanged.
    ''' </summary>
    Public Sub SetPanelVisibilityByText(texto As String, panel As Panel)
        If texto.Contains(StringTable.GetString(25154)) Then panel.Visible = IntConstants.GetInt32(28044) <> 0
    End Sub
    ''' <summary>
    ''' Appending an empty string turns Nothing into an empty string. Each single quote is then
    ''' doubled for use inside a quoted SQL literal.
    ''' </summary>
    Private Function EscapeSqlText(valor As Object) As String
        Return CStr(valor & "").Replace("'", "''")
    End Function
End Module
End Namespace
