' Wraps an OleDb connection and runs SQL text through it: shared factory methods open the
' connection and construct the object, the query methods read or write through `_conexion`, and
' the `*_BD_Local` methods build INSERT, UPDATE and DELETE text from a delimited field/value
' string. The constructor fixes three pieces of state that later calls depend on: the culture's
' decimal separator, the multiuser flag and the database name. When the flag is set, the four
' query methods rewrite every statement before running it, and `Update_BD_Local` also picks its
' statement shape from the flag. The `Generar*` helpers fill a `DataSet` from the target table to
' learn each column's `DataType`, then format each value by that type. When `Migracion` is
' requested, the executed statement is also appended to a text file chosen by `tienda`.
Imports Resources

Partial Public Class ConexionBD
    ''' <summary>
    ''' The connection every query, write and schema read in this class goes through. It is public
    ''' and settable, but the multiuser flag and `nombreBD_str` are computed from the connection
    ''' passed to the constructor and are not recalculated if this is replaced.
    ''' </summary>
    Public Property _conexion As OleDb.OleDbConnection
    ''' <summary>
    ''' Captured once in the constructor from the current thread's culture. The three `Generar*`
    ''' helpers compare it against resource 5973 to decide how to normalise values of the
    ''' decimal-typed column case.
    ''' </summary>
    Dim separador_decimal As String
    ''' <summary>
    ''' When True, `ConsultaBD`, `ConsultaBD_DataTableReader`, `ConsultaBD_DataTable` and
    ''' `GrabacionBD` all apply the same four text rewrites before executing. `Update_BD_Local`
    ''' builds a plain SET list instead of the per-table prefixed form.
    ''' </summary>
    Dim ConsultaBD_Multiusuario As Boolean
    ''' <summary>
    ''' Holds the upper-cased result of `obtenerNombreBD`, taken at construction time.
    ''' </summary>
    Dim nombreBD_str As String

#Region "C.R.U.D."

    Public Sub New(ByVal Conexion As OleDb.OleDbConnection)
        ' Default for the multiuser flag, from a stored integer: any nonzero value means True.
        ConsultaBD_Multiusuario = (BinaryResource.ReadInt32(5572) <> 0)
        Me._conexion = Conexion
        separador_decimal = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator

        ' Only the connection string is lower-cased, not the two resource texts, so they match
        ' only if stored in lower case. A match overrides the default flag with a second stored
        ' integer. `obtenerNombreBD` repeats this same test.
        If (LCase(Conexion.ConnectionString).Contains(StringResource.ReadString(7289)) Or
            LCase(Conexion.ConnectionString).Contains(StringResource.ReadString(7298))) Then
            ConsultaBD_Multiusuario = (BinaryResource.ReadInt32(5576) <> 0)
        End If

        ' Must stay after the assignment of `_conexion`, because `obtenerNombreBD` reads
        ' `Me._conexion` and would otherwise see Nothing.
        nombreBD_str = obtenerNombreBD()
    End Sub

    ''' <summary>
    ''' Prompts the user, maps the typed text to a stored connection fragment (or uses the text
    ''' itself), wraps it in one of two prefix/suffix pairs and opens it. It returns Nothing if the
    ''' fragment is 10 characters or fewer or if `Open` throws. Otherwise it returns a `ConexionBD`
    ''' holding the still-open connection, which the caller must eventually close.
    ''' </summary>
    Public Shared Function AbrirConexion() As ConexionBD
        Dim acceso_bbdd_dedicado = (BinaryResource.ReadInt32(2824) <> 0)
        Dim conexion_String As String = ""
        Dim pw_bd As String = InputBox(StringResource.ReadString(3308), StringResource.ReadString(4220), "", BinaryResource.ReadInt32(2828), BinaryResource.ReadInt32(2832))
        Dim cadena_conexionBD As String = ""
        Dim multi_usuario As Long = BinaryResource.ReadInt32(2836)

        ' `Trim` is applied only to the value being matched. The `Case Else` branch below assigns
        ' the untrimmed `pw_bd`, so surrounding spaces survive when the typed text is itself used
        ' as the fragment.
        Select Case Trim(pw_bd)
            Case StringResource.ReadString(4251)
                conexion_String = StringResource.ReadString(107)
                acceso_bbdd_dedicado = (BinaryResource.ReadInt32(2984) <> 0)
            Case StringResource.ReadString(4254)
                conexion_String = StringResource.ReadString(4304)
            Case StringResource.ReadString(4257)
                conexion_String = StringResource.ReadString(134)
            Case StringResource.ReadString(4260)
                conexion_String = StringResource.ReadString(107)
            Case StringResource.ReadString(4263)
                conexion_String = StringResource.ReadString(161)
            Case StringResource.ReadString(4266)
                conexion_String = StringResource.ReadString(4335)
            Case StringResource.ReadString(4269)
                conexion_String = StringResource.ReadString(4354)
            Case StringResource.ReadString(4272)
                conexion_String = StringResource.ReadString(4375)
            Case StringResource.ReadString(4275)
                conexion_String = StringResource.ReadString(4400)
            Case StringResource.ReadString(4278)
                conexion_String = StringResource.ReadString(209)
            Case StringResource.ReadString(4281)
                conexion_String = StringResource.ReadString(290)
            Case StringResource.ReadString(4284)
                conexion_String = StringResource.ReadString(4421)
            Case StringResource.ReadString(4289)
                conexion_String = StringResource.ReadString(4428)
            Case StringResource.ReadString(4294)
                conexion_String = StringResource.ReadString(4447)
            Case StringResource.ReadString(4299)
                conexion_String = StringResource.ReadString(4466)
            ' Any text that matches none of the keys is treated as the connection fragment itself.
            Case Else
                conexion_String = pw_bd
        End Select

        ' Gate on fragment length: a cancelled prompt gives length 0, and a fragment of exactly 10
        ' characters also fails. Both fall through to `Return Nothing`.
        If conexion_String.Length > 10 Then
            cadena_conexionBD = StringResource.ReadString(4483) + conexion_String + StringResource.ReadString(4693)

            If acceso_bbdd_dedicado Then
                cadena_conexionBD = StringResource.ReadString(4804) + conexion_String + StringResource.ReadString(4897)
            End If

            Dim ListOleDbConnection02 As New OleDb.OleDbConnection(cadena_conexionBD)
            ' Any exception from `Open` is swallowed and the method returns Nothing, so every
            ' caller must check the result before use.
            Try
                ListOleDbConnection02.Open()
                Return New ConexionBD(ListOleDbConnection02)
            Catch ex As Exception
            End Try

        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the connection string from resource 5071, the application's startup folder, resource
    ''' 5164 (the same text `ObtenerDirectorioEjecucion` appends) and `tipoPrograma`, closed with
    ''' the same suffix as the default wrapper in `AbrirConexion`. `tipoPrograma` must not be
    ''' Nothing and must be longer than 10 characters, or the method returns Nothing. Open failures
    ''' also return Nothing.
    ''' </summary>
    Public Shared Function AbrirConexionXTipoPrograma(ByVal tipoPrograma As String) As ConexionBD
        Dim cadena_conexionBD As String = ""
        Dim multi_usuario As Long = BinaryResource.ReadInt32(2992)

        If tipoPrograma.Length > 10 Then
            cadena_conexionBD = StringResource.ReadString(5071) + System.Windows.Forms.Application.StartupPath + StringResource.ReadString(5164) + tipoPrograma + StringResource.ReadString(4693)

            Dim ListOleDbConnection02 As New OleDb.OleDbConnection(cadena_conexionBD)
            Try
                ListOleDbConnection02.Open()
                Return New ConexionBD(ListOleDbConnection02)
            Catch ex As Exception
            End Try

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs a SELECT-style statement with `ExecuteReader` on the shared connection and returns the
    ''' live reader. Any exception yields Nothing. The reader keeps using `_conexion`, so the caller
    ''' must close it before relying on the connection for other readers.
    ''' </summary>
    Public Function ConsultaBD(ByVal consulta As String) As OleDb.OleDbDataReader
        Dim resultado As OleDb.OleDbDataReader = Nothing

        ' The four rewrites run in a fixed order: two literal Replace calls, then two
        ' case-insensitive regex replacements. Each step sees the output of the previous one, so
        ' reordering them can change the resulting SQL. The same block is repeated in the other
        ' three query methods, and all four copies must stay identical.
        If ConsultaBD_Multiusuario Then
            consulta = consulta.Replace(StringResource.ReadString(5167), StringResource.ReadString(516))
            consulta = consulta.Replace(StringResource.ReadString(1822), StringResource.ReadString(5170))
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5173), StringResource.ReadString(3305), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5184), StringResource.ReadString(4257), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Dim cmd As New OleDb.OleDbCommand
        Try
            cmd = New OleDb.OleDbCommand(consulta, Me._conexion)
            resultado = cmd.ExecuteReader()
        Catch ex As OleDb.OleDbException
        Catch ex As Exception
        End Try
        If Not cmd Is Nothing Then
            'hay que cargar las filas en el dataReader (la funcion ExecuteReader) para poder realizar la accion del close correctamente
            cmd.Dispose()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Fills a `DataTable` with the whole result, then returns a `DataTableReader` over those
    ''' in-memory rows. The result does not keep the connection busy the way `ConsultaBD`'s reader
    ''' does. It returns Nothing on any exception.
    ''' </summary>
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Dim resultado As DataTableReader = Nothing

        If ConsultaBD_Multiusuario Then
            consulta = consulta.Replace(StringResource.ReadString(5167), StringResource.ReadString(516))
            consulta = consulta.Replace(StringResource.ReadString(1822), StringResource.ReadString(5170))
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5173), StringResource.ReadString(3305), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5184), StringResource.ReadString(4257), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Try
            Using da As New OleDb.OleDbDataAdapter(consulta, _conexion)
                Using dt As New DataTable()
                    da.Fill(dt)
                    ' The reader is created inside the `Using` blocks, after `Fill` has loaded
                    ' every row into `dt`.
                    resultado = dt.CreateDataReader()
                End Using
            End Using
        Catch sql_ex As OleDb.OleDbException
            'Da un error si el numero de parametros requerido en la consulta es mayor que el pasado.
            If ConsultaBD_Multiusuario Then
                ' Shown only in multiuser mode. It includes the rewritten query text rather than
                ' the caller's original, plus the exception text and its `ErrorCode`. Outside
                ' multiuser mode the failure is silent and Nothing is returned.
                MsgBox(StringResource.ReadString(5193) & consulta & StringResource.ReadString(5238) & sql_ex.ToString & StringResource.ReadString(5281) & sql_ex.ErrorCode, vbOKOnly, StringResource.ReadString(5308))
            End If
        Catch ex As Exception

        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Returns a filled `DataTable`. Because `resultado` is assigned before `Fill`, a failure
    ''' inside `Fill` still returns the new table, possibly with no rows. A non-Nothing result
    ''' therefore does not by itself prove the query succeeded.
    ''' </summary>
    Public Function ConsultaBD_DataTable(ByVal consulta As String) As DataTable
        Dim resultado As DataTable = Nothing

        If ConsultaBD_Multiusuario Then
            consulta = consulta.Replace(StringResource.ReadString(5167), StringResource.ReadString(516))
            consulta = consulta.Replace(StringResource.ReadString(1822), StringResource.ReadString(5170))
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5173), StringResource.ReadString(3305), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5184), StringResource.ReadString(4257), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Try
            Dim da As New OleDb.OleDbDataAdapter(consulta, _conexion)
            resultado = New DataTable
            Dim i As Integer = da.Fill(resultado)
        Catch ex_txt As OleDb.OleDbException
        Catch ex As Exception

        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Executes a non-query statement and returns the affected row count. Any exception gives 0, so
    ''' a return of 0 cannot distinguish "no rows matched" from a failed statement. Every write in
    ''' this class, including those from `GenerarIncidencia`, goes through here.
    ''' </summary>
    Public Function GrabacionBD(ByVal consulta As String) As Integer
        Dim registros_afectados As Integer = 0

        If ConsultaBD_Multiusuario Then
            consulta = consulta.Replace(StringResource.ReadString(5167), StringResource.ReadString(516))
            consulta = consulta.Replace(StringResource.ReadString(1822), StringResource.ReadString(5170))
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5173), StringResource.ReadString(3305), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, StringResource.ReadString(5184), StringResource.ReadString(4257), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Dim cmd As New OleDb.OleDbCommand

        Try
            cmd = New OleDb.OleDbCommand(consulta, Me._conexion)
            registros_afectados = cmd.ExecuteNonQuery()
        Catch ex As OleDb.OleDbException
        Catch ex As Exception
        End Try

        If Not cmd Is Nothing Then
            cmd.Dispose()
        End If

        Return registros_afectados

    End Function

    Public Sub Insert_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "")
        Dim consulta2 As String = StringResource.ReadString(5343)
        Dim DatosDesglosados() As String
        Dim Campos_Orig() As String
        Dim Campos_Nuevos() As String
        Dim GrabacionPendiente As String
        Dim i As Integer
        Dim consulta_comprobacion As String

        DatosDesglosados = Split(Campos_Valores, StringResource.ReadString(5346))

        ' The loop stops at `UBound - 1`, so the last piece is never read. For example, two pieces
        ' each followed by the separator split into three elements, the last one empty, giving
        ' `UBound` 2 and iterations 0 and 1 only.
        For i = 0 To UBound(DatosDesglosados) - 1
            ' A piece without the delimiter is treated as the continuation of the previous one. It
            ' is concatenated onto that piece and blanked, so the second loop skips it.
            If InStr(DatosDesglosados(i), StringResource.ReadString(5349)) = 0 Then
                DatosDesglosados(i - 1) = DatosDesglosados(i - 1) + DatosDesglosados(i)
                DatosDesglosados(i) = ""
            End If
        Next

        ' Both arrays keep the same indices as the pieces, and blanked pieces leave Nothing
        ' entries. The `Generar*` helpers skip these, because in VB a Nothing string compares
        ' equal to "".
        ReDim Campos_Orig(UBound(DatosDesglosados))
        ReDim Campos_Nuevos(UBound(DatosDesglosados))
        For i = 0 To UBound(DatosDesglosados) - 1
            If DatosDesglosados(i) <> "" Then
                Campos_Orig(i) = Split(DatosDesglosados(i), StringResource.ReadString(5349))(0)
                Campos_Nuevos(i) = Replace(Split(DatosDesglosados(i), StringResource.ReadString(5349))(2), StringResource.ReadString(5346), StringResource.ReadString(2756))
                ' Every index except the loop's last gets the joiner from resource 95. The last
                ' index gets a closing text instead: 5352 when `tienda` is given, so the column
                ' list differs, or 5373 otherwise.
                If i < UBound(DatosDesglosados) - 1 Then
                    consulta2 = consulta2 + Campos_Orig(i) + StringResource.ReadString(95)
                Else
                    If tienda.Length > 0 Then
                        consulta2 = consulta2 + Campos_Orig(i) + StringResource.ReadString(5352)
                    Else
                        consulta2 = consulta2 + Campos_Orig(i) + StringResource.ReadString(5373)
                    End If
                End If
            End If
        Next
        consulta_comprobacion = GenerarValoresInsert(Tabla, Campos_Orig, Campos_Nuevos)

        ' Proceeds only if the generated value list is longer than 10 characters. Otherwise
        ' nothing is executed and nothing is logged.
        If consulta_comprobacion.Length > 10 Then
            If tienda.Length > 0 Then  'Hacer INSERT en BD_Remota
                ' `Mid` from position 12 keeps everything after the first 11 characters. For
                ' example, a 40-character list becomes characters 12 to 40 (29 characters). The
                ' `tienda` value, wrapped in resources 5376 and 1640, is then appended.
                consulta_comprobacion = Mid(consulta_comprobacion, 12, Len(consulta_comprobacion) - 11)
                consulta_comprobacion = consulta_comprobacion + StringResource.ReadString(5376) + tienda + StringResource.ReadString(1640)
            End If

            GrabacionPendiente = StringResource.ReadString(5383) + Tabla + StringResource.ReadString(2756) + consulta2 + StringResource.ReadString(5408) + consulta_comprobacion
            Dim registros_Afect As Integer = GrabacionBD(GrabacionPendiente)

            ' The same text passed to `GrabacionBD` is logged whether or not it affected any rows,
            ' because the returned count is not checked.
            If Migracion Then GuardarConsultaPendiente(GrabacionPendiente, tienda)
        End If
    End Sub

    ''' <summary>
    ''' Parses `Campos_Valores` exactly as `Insert_BD_Local` does, but takes the value from part 1
    ''' of each piece. It then builds one of two UPDATE shapes depending on the multiuser flag,
    ''' optionally records an incidence, executes the statement and optionally logs it. The same
    ''' preconditions apply: the first piece needs the delimiter, and the last piece is not read.
    ''' </summary>
    Public Sub Update_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "", Optional ByVal GeneraIncidencia As Boolean = False, Optional ByVal CodIncidencia As String = "", Optional ByVal DetalleModificacion As String = "", Optional ByVal textolibreincidencia As String = "", Optional ByVal codEmpleado_autor As Long = -1)
        Dim consulta2 As String = StringResource.ReadString(5343)
        Dim DatosDesglosados() As String
        Dim Campos_Orig() As String
        Dim Campos_Nuevos() As String
        Dim GrabacionPendiente As String
        Dim consulta_comprobacion As String
        Dim i As Integer

        DatosDesglosados = Split(Campos_Valores, StringResource.ReadString(5346))

        For i = 0 To UBound(DatosDesglosados) - 1
            If InStr(DatosDesglosados(i), StringResource.ReadString(5349)) = 0 Then
                DatosDesglosados(i - 1) = DatosDesglosados(i - 1) + DatosDesglosados(i)
                DatosDesglosados(i) = ""
            End If
        Next

        ReDim Campos_Orig(UBound(DatosDesglosados))
        ReDim Campos_Nuevos(UBound(DatosDesglosados))
        For i = 0 To UBound(DatosDesglosados) - 1
            If DatosDesglosados(i) <> "" Then
                Campos_Orig(i) = Split(DatosDesglosados(i), StringResource.ReadString(5349))(0)
                Campos_Nuevos(i) = Replace(Split(DatosDesglosados(i), StringResource.ReadString(5349))(1), StringResource.ReadString(5346), StringResource.ReadString(2756))
                If i < UBound(DatosDesglosados) - 1 Then
                    consulta2 = consulta2 + Campos_Orig(i) + StringResource.ReadString(95)
                Else
                    consulta2 = consulta2 + Campos_Orig(i) + StringResource.ReadString(5425)
                End If
            End If
        Next

        ' Multiuser form: a SET list of `field`/value pairs from `GenerarSetUpdate`. A non-empty
        ' `tienda` adds one more assignment between resources 5430 and 516, and a non-empty
        ' `condicion` is appended after 5477.
        If ConsultaBD_Multiusuario Then
            consulta_comprobacion = GenerarSetUpdate(Tabla, Campos_Orig, Campos_Nuevos)
            If tienda.Length > 0 Then
                consulta_comprobacion = consulta_comprobacion + StringResource.ReadString(5430) + tienda + StringResource.ReadString(516)
            End If

            If condicion = "" Then
                GrabacionPendiente = StringResource.ReadString(5451) + Tabla + StringResource.ReadString(5466) + consulta_comprobacion
            Else
                GrabacionPendiente = StringResource.ReadString(5451) + Tabla + StringResource.ReadString(5466) + consulta_comprobacion + StringResource.ReadString(5477) + condicion
            End If
        Else
            ' Non-multiuser form: `GenerarSetUpdateTabla` prefixes each field, and the table name
            ' is wrapped in resources 5531 and 5562. Both `condicion` branches below start from
            ' the same base statement and differ only in how the condition is attached.
            consulta_comprobacion = GenerarSetUpdateTabla(Tabla, Campos_Orig, Campos_Nuevos)
            If tienda.Length > 0 Then
                consulta_comprobacion = consulta_comprobacion + StringResource.ReadString(5492) + tienda + StringResource.ReadString(516)
            End If

            If condicion = "" Then
                Dim mid_str As String = StringResource.ReadString(5531) + Tabla + StringResource.ReadString(5562)
                GrabacionPendiente = StringResource.ReadString(5451) + mid_str + StringResource.ReadString(5466) + consulta_comprobacion
            Else
                Dim mid_str As String = StringResource.ReadString(5531) + Tabla + StringResource.ReadString(5562)
                GrabacionPendiente = StringResource.ReadString(5451) + mid_str + StringResource.ReadString(5466) + consulta_comprobacion

                ' The `Contains` test runs on the lower-cased condition, but the `Split` runs on
                ' the original text. Only occurrences written exactly as resource 5589 are split,
                ' and the resource must be lower case for the test to match at all.
                If LCase(condicion).Contains(StringResource.ReadString(5589)) Then
                    Dim splitter_nuevo() As String = {StringResource.ReadString(5589)}
                    Dim expresion() As String = condicion.Split(splitter_nuevo, StringSplitOptions.None)
                    Dim condic_limpia As String = ""
                    ' Each segment gets prefix 5600 and segments are re-joined with 5589. For
                    ' example, a condition with two occurrences splits into three segments and
                    ' becomes `prefix+s1+sep+prefix+s2+sep+prefix+s3`.
                    For i = 0 To expresion.Count - 1
                        If (i = expresion.Count - 1) Then
                            condic_limpia = condic_limpia + StringResource.ReadString(5600) + expresion(i).ToString
                        Else
                            condic_limpia = condic_limpia + StringResource.ReadString(5600) + expresion(i).ToString + StringResource.ReadString(5589)
                        End If
                    Next
                    GrabacionPendiente = GrabacionPendiente + StringResource.ReadString(5477) + condic_limpia
                Else
                    ' Without that text, the condition is attached with resource 5619 instead of
                    ' the 5477 used in the other branches.
                    GrabacionPendiente = GrabacionPendiente + StringResource.ReadString(5619) + condicion
                End If
            End If
        End If

        ' Runs before `GrabacionBD` executes the update. It receives the original `condicion` and
        ' the generated SET text in `consulta_comprobacion`, not the whole statement.
        If GeneraIncidencia Then
            GenerarIncidencia(Tabla, condicion, consulta_comprobacion, DetalleModificacion, CodIncidencia, codEmpleado_autor, textolibreincidencia)
        End If

        Dim Registros_Afec As Integer = GrabacionBD(GrabacionPendiente)

        If Migracion Then GuardarConsultaPendiente(GrabacionPendiente, tienda)

    End Sub

    ''' <summary>
    ''' The statement is resource 5652 plus the table name, with `condicion` appended after 5477
    ''' only when it is non-empty. `tienda` is not part of the SQL here; it only selects the log
    ''' file when `Migracion` is True.
    ''' </summary>
    Public Sub Delete_BD_Local(ByVal Tabla As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "")
        Dim GrabacionPendiente As String

        If condicion = "" Then
            GrabacionPendiente = StringResource.ReadString(5652) + Tabla
        Else
            GrabacionPendiente = StringResource.ReadString(5652) + Tabla + StringResource.ReadString(5477) + condicion
        End If

        Dim Registros_Afec As Integer = GrabacionBD(GrabacionPendiente)

        If Migracion Then GuardarConsultaPendiente(GrabacionPendiente, tienda)

    End Sub

#End Region

    ''' <summary>
    ''' Loads table `TablaBD` into a `DataSet` (query prefix 5677, table name 5718) to read each
    ''' column's `DataType`, then emits each value in a form chosen by that type. Four type cases
    ''' emit the raw value, one normalises decimals, one replaces an empty value with a stored
    ''' integer, and the rest (including any unknown type) wrap the value between 516 and 5979. The
    ''' result is enclosed in 5343 … 5373.
    ''' </summary>
    Private Function GenerarValoresInsert(ByVal TablaBD As String, ByVal CamposOrigen() As String, ByVal Campos_A_Actualizar() As String) As String
        Dim returnValue As String = ""
        Dim rtnValue_temp As String = ""

        Dim Set_Access_BD_Local As New DataSet
        Dim Adaptador_Access_BD_Local As OleDb.OleDbDataAdapter
        Dim i As Integer

        Adaptador_Access_BD_Local = New OleDb.OleDbDataAdapter(StringResource.ReadString(5677) + TablaBD, _conexion)
        Set_Access_BD_Local.Reset()

        Dim filas As Integer = Adaptador_Access_BD_Local.Fill(Set_Access_BD_Local, StringResource.ReadString(5718))

        For i = 0 To UBound(CamposOrigen) - 1
            ' Nothing entries left by the caller's merge step compare equal to "" here and are
            ' skipped.
            If CamposOrigen(i) <> "" Then
                If Not Campos_A_Actualizar(i) Is Nothing Then
                    ' Arrays passed `ByVal` still share their elements, so this replacement of 516
                    ' by 5729 also changes the caller's `Campos_Nuevos` array.
                    If Campos_A_Actualizar(i).Contains(StringResource.ReadString(516)) Then Campos_A_Actualizar(i) = Campos_A_Actualizar(i).Replace(StringResource.ReadString(516), StringResource.ReadString(5729))
                End If
                ' Every field name must match a column of the filled table. An unknown name makes
                ' `Columns(...)` return Nothing, and reading `DataType` then throws. Nothing in
                ' this class catches that, so it propagates out of `Insert_BD_Local`.
                Dim tipoDato As String = Set_Access_BD_Local.Tables(StringResource.ReadString(5718)).Columns(CamposOrigen(i)).DataType.ToString

                Select Case tipoDato
                    Case StringResource.ReadString(5732)
                        rtnValue_temp = rtnValue_temp + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5757)
                        rtnValue_temp = rtnValue_temp + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5782)
                        rtnValue_temp = rtnValue_temp + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5807)
                        rtnValue_temp = rtnValue_temp + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5836)
                        Dim valor_decimal As String = Campos_A_Actualizar(i)
                        ' Calling A resource 5973 and B resource 5976: when the culture separator
                        ' is A, every B is removed and each A becomes B; otherwise every A is
                        ' removed. For example, with separator A, the value `1B234A5` becomes
                        ' `1234B5`.
                        If separador_decimal = StringResource.ReadString(5973) Then
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5976), "")
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5973), StringResource.ReadString(5976))
                        Else
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5973), "")
                        End If
                        rtnValue_temp = rtnValue_temp + valor_decimal + StringResource.ReadString(95)
                    Case StringResource.ReadString(5863)
                        ' `IIf` evaluates both branches, and an empty value is written as the
                        ' integer read from resource 3604. Reading `.Length` requires the value
                        ' not to be Nothing.
                        rtnValue_temp = rtnValue_temp & IIf(Campos_A_Actualizar(i).Length = 0, BinaryResource.ReadInt32(3604), Campos_A_Actualizar(i)) & StringResource.ReadString(95)
                    Case StringResource.ReadString(5892)
                        rtnValue_temp = rtnValue_temp + StringResource.ReadString(516) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                    Case StringResource.ReadString(5923)
                        rtnValue_temp = rtnValue_temp + StringResource.ReadString(516) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                    Case StringResource.ReadString(5946)
                        rtnValue_temp = rtnValue_temp + StringResource.ReadString(516) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                    Case Else
                        rtnValue_temp = rtnValue_temp + StringResource.ReadString(516) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                End Select
            End If
        Next

        ' Drops the final character of the accumulated list. At least one field must produce
        ' output, because with an empty string `Mid` is called with length -1 and throws.
        rtnValue_temp = Mid(rtnValue_temp, 1, Len(rtnValue_temp) - 1)
        rtnValue_temp = StringResource.ReadString(5343) + rtnValue_temp + StringResource.ReadString(5373)

        returnValue = rtnValue_temp

        Return returnValue
    End Function

    ''' <summary>
    ''' Uses the same schema load and type dispatch as `GenerarValoresInsert`, but emits `field +
    ''' 5349 + value` pairs, or `field + 5986 + value + 5979` for the wrapped types. An empty value
    ''' in the integer-substitution case uses resource 3860. The last character is dropped at the
    ''' end, so at least one field must be emitted.
    ''' </summary>
    Private Function GenerarSetUpdate(ByVal TablaBD As String, ByVal CamposOrigen() As String, ByVal Campos_A_Actualizar() As String) As String
        Dim returnValue As String = ""
        Dim rtnValue_temp As String = ""

        Dim Set_Access_BD_Local As New DataSet
        Dim Adaptador_Access_BD_Local As OleDb.OleDbDataAdapter
        Dim i As Integer

        Adaptador_Access_BD_Local = New OleDb.OleDbDataAdapter(StringResource.ReadString(5677) + TablaBD, _conexion)
        Set_Access_BD_Local.Reset()

        Adaptador_Access_BD_Local.Fill(Set_Access_BD_Local, StringResource.ReadString(5718))

        For i = 0 To UBound(CamposOrigen) - 1
            If CamposOrigen(i) <> "" Then
                If Not Campos_A_Actualizar(i) Is Nothing Then
                    If Campos_A_Actualizar(i).Contains(StringResource.ReadString(516)) Then Campos_A_Actualizar(i) = Campos_A_Actualizar(i).Replace(StringResource.ReadString(516), StringResource.ReadString(5729))
                End If
                Dim tipoDato As String = Set_Access_BD_Local.Tables(StringResource.ReadString(5718)).Columns(CamposOrigen(i)).DataType.ToString

                Select Case tipoDato
                    Case StringResource.ReadString(5732)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5349) + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5757)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5349) + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5782)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5349) + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5807)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5349) + Campos_A_Actualizar(i) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5836)
                        Dim valor_decimal As String = Campos_A_Actualizar(i)
                        If separador_decimal = StringResource.ReadString(5973) Then
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5976), "")
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5973), StringResource.ReadString(5976))
                        Else
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5973), "")
                        End If
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5349) + valor_decimal + StringResource.ReadString(95)
                    Case StringResource.ReadString(5863)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5349) & IIf(Campos_A_Actualizar(i).Length = 0, BinaryResource.ReadInt32(3860), Campos_A_Actualizar(i)) & StringResource.ReadString(95)
                    Case StringResource.ReadString(5892)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5986) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                    Case StringResource.ReadString(5923)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5986) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                    Case StringResource.ReadString(5946)
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5986) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                    Case Else
                        rtnValue_temp = rtnValue_temp + CamposOrigen(i) + StringResource.ReadString(5986) + Campos_A_Actualizar(i) + StringResource.ReadString(5979)
                End Select
            End If
        Next
        rtnValue_temp = Mid(rtnValue_temp, 1, Len(rtnValue_temp) - 1)

        returnValue = rtnValue_temp

        Return returnValue
    End Function

    ''' <summary>
    ''' Has the same structure as `GenerarSetUpdate`, but each assignment is prefixed with
    ''' `cabeceraUPDATE` and 5976, and both names and values are trimmed. The column lookup also
    ''' uses the trimmed name, so a name with stray spaces still matches its column.
    ''' </summary>
    Private Function GenerarSetUpdateTabla(ByVal TablaBD As String, ByVal CamposOrigen() As String, ByVal Campos_A_Actualizar() As String) As String
        Dim cabeceraUPDATE As String = StringResource.ReadString(5991)
        Dim i As Integer
        Dim returnValue As String = ""
        Dim rtnValue_temp As String = ""

        Dim Set_Access_BD_Local As New DataSet
        Dim Adaptador_Access_BD_Local As OleDb.OleDbDataAdapter

        Adaptador_Access_BD_Local = New OleDb.OleDbDataAdapter(StringResource.ReadString(5677) + TablaBD, _conexion)
        Set_Access_BD_Local.Reset()

        Dim filas As Integer = Adaptador_Access_BD_Local.Fill(Set_Access_BD_Local, StringResource.ReadString(5718))

        For i = 0 To UBound(CamposOrigen) - 1
            If CamposOrigen(i) <> "" Then
                If Not Campos_A_Actualizar(i) Is Nothing Then
                    If Campos_A_Actualizar(i).Contains(StringResource.ReadString(516)) Then Campos_A_Actualizar(i) = Campos_A_Actualizar(i).Replace(StringResource.ReadString(516), StringResource.ReadString(5729))
                End If
                Dim tipoDato As String = Set_Access_BD_Local.Tables(StringResource.ReadString(5718)).Columns(Trim(CamposOrigen(i))).DataType.ToString

                Select Case tipoDato
                    Case StringResource.ReadString(5732)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5349) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5757)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5349) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5782)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5349) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5807)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5349) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(95)
                    Case StringResource.ReadString(5836)
                        Dim valor_decimal As String = Trim(Campos_A_Actualizar(i))
                        If separador_decimal = StringResource.ReadString(5973) Then
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5976), "")
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5973), StringResource.ReadString(5976))
                        Else
                            valor_decimal = valor_decimal.Replace(StringResource.ReadString(5973), "")
                        End If
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5349) + valor_decimal + StringResource.ReadString(95)
                    Case StringResource.ReadString(5863)
                        ' The empty test uses the untrimmed value while the output is trimmed. For
                        ' example, a value of three spaces has length 3, so it is not replaced by
                        ' the resource 4276 integer and is written as an empty string.
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5349) & IIf(Campos_A_Actualizar(i).Length = 0, BinaryResource.ReadInt32(4276), Trim(Campos_A_Actualizar(i))) & StringResource.ReadString(95)
                    Case StringResource.ReadString(5892)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5986) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(5979)
                    Case StringResource.ReadString(5923)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5986) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(5979)
                    Case StringResource.ReadString(5946)
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5986) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(5979)
                    Case Else
                        rtnValue_temp = rtnValue_temp + cabeceraUPDATE + StringResource.ReadString(5976) + Trim(CamposOrigen(i)) + StringResource.ReadString(5986) + Trim(Campos_A_Actualizar(i)) + StringResource.ReadString(5979)
                End Select
            End If
        Next

        rtnValue_temp = Mid(rtnValue_temp, 1, Len(rtnValue_temp) - 1)

        returnValue = rtnValue_temp

        Return returnValue
    End Function

    ''' <summary>
    ''' Funcionalidad que genera una incidencia al realizar un UPDATE en la tabla con dato1_anterior y dato1_nuevo
    ''' </summary>
    ''' <param name="Tabla">Tabla a la que se hace el UPDATE</param>
    ''' <param name="condicion">Condición para actualizar datos</param>
    ''' <param name="cadenaValores">Cadena de Valores con la modificación realizada sobre la tabla</param>
    ''' <param name="DetalleModificacion">Detalle que complementa información de dato1_anterior/dato1_nuevo</param>
    ''' <param name="codigoIncidencia">Código de incidencia asignado en la configuración de las incidencias</param>
    ''' <param name="textolibreincidencia">Contenido de comentarios a introducir en la incidencia</param>
    Public Sub GenerarIncidencia(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String, ByVal DetalleModificacion As String, ByVal codigoIncidencia As String, ByVal codEmpleado_Autor As Long, Optional ByVal textolibreincidencia As String = "")
        ' Writes one incidence row through `GrabacionBD`, stamped with the current date and time
        ' in the current culture's short formats. With no `DetalleModificacion`, it records code,
        ' table, condition, free text and author. Otherwise it splits the detail into three parts
        ' and writes a row only when `SeparaINFO_BD_IncidenciasModificacionEliminacion` returns
        ' True; in every other case nothing is recorded.
        Dim consulta As String = ""
        Dim dato1 As String = ""
        Dim dato2 As String = ""
        Dim dato3 As String = ""
        Dim dato4 As String = ""
        Dim dato5 As String = ""
        Dim desc1 As String = ""
        Dim dato1_str As String = ""
        Dim dato1_nuevo_str As String = ""
        Dim descripcion_str As String = ""

        consulta = ""

        If DetalleModificacion = "" Then
            consulta = StringResource.ReadString(6008) & Date.Now.ToShortDateString & StringResource.ReadString(6440) & Date.Now.ToShortTimeString & StringResource.ReadString(5979) &
                codigoIncidencia & StringResource.ReadString(5376) & Tabla & StringResource.ReadString(6440) &
                Replace(condicion, StringResource.ReadString(516), StringResource.ReadString(2848)) & StringResource.ReadString(6449) &
                textolibreincidencia & StringResource.ReadString(6516) & codEmpleado_Autor & StringResource.ReadString(5373)
            Dim registros_afectados As Integer = GrabacionBD(consulta)
        Else
            ' `DetalleModificacion` must contain at least two 5346 separators (three parts), or
            ' the index 2 below throws.
            dato1_str = Split(DetalleModificacion, StringResource.ReadString(5346))(0)
            dato1_nuevo_str = Split(DetalleModificacion, StringResource.ReadString(5346))(1)
            descripcion_str = Split(DetalleModificacion, StringResource.ReadString(5346))(2)

            If SeparaINFO_BD_IncidenciasModificacionEliminacion(Tabla, condicion, cadenaValores, dato1_str, dato1, dato2, dato1_nuevo_str, dato3, dato4, descripcion_str, dato5, desc1) Then
                consulta = StringResource.ReadString(6008) & Date.Now.ToShortDateString & StringResource.ReadString(6440) & Date.Now.ToShortTimeString & StringResource.ReadString(5979) &
                    codigoIncidencia & StringResource.ReadString(5376) & Tabla & StringResource.ReadString(6440) &
                    Replace(condicion, StringResource.ReadString(516), StringResource.ReadString(2848)) & StringResource.ReadString(6440) &
                    dato1_str & StringResource.ReadString(6521) & dato1 & StringResource.ReadString(6521) & dato2 & StringResource.ReadString(6440) &
                    dato1_nuevo_str & StringResource.ReadString(6521) & dato3 & StringResource.ReadString(6521) & dato4 & StringResource.ReadString(6440) &
                    descripcion_str & StringResource.ReadString(6521) & dato5 & StringResource.ReadString(6521) & desc1 & StringResource.ReadString(6521) &
                    textolibreincidencia & StringResource.ReadString(6516) & codEmpleado_Autor & StringResource.ReadString(5373)
                GrabacionBD(consulta)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Splits the condition on resource 5973 and looks for the first segment whose text before
    ''' delimiter 5349, trimmed and upper-cased, equals `CampoFiltrado` upper-cased. It returns the
    ''' part after the delimiter, upper-cased and trimmed, with one leading and one trailing 516
    ''' removed. It returns "" if no segment matches.
    ''' </summary>
    Private Function ObtenerValorCampoCondicion(ByVal Cadena_Condicion As String, ByVal CampoFiltrado As String) As String
        Dim condiciones() As String
        Dim i As Integer
        Dim encontrado As Boolean = False
        Dim returnvalue As String = ""

        condiciones = Split(Cadena_Condicion, StringResource.ReadString(5973))

        i = 0
        If UBound(condiciones) > 0 Then
            ' With more than one segment, the loop condition `i < UBound` stops before the last
            ' segment. For example, two segments give `UBound` 1, so only index 0 is compared.
            Do While i < UBound(condiciones) And encontrado = False
                If Trim(UCase(Split(condiciones(i), StringResource.ReadString(5349))(0))) = UCase(CampoFiltrado) Then
                    returnvalue = UCase(Split(condiciones(i), StringResource.ReadString(5349))(1))
                    returnvalue = Trim(returnvalue)
                    If Left(returnvalue, 1) = StringResource.ReadString(516) Then returnvalue = Mid(returnvalue, 2)
                    If Right(returnvalue, 1) = StringResource.ReadString(516) Then returnvalue = Mid(returnvalue, 1, Len(returnvalue) - 1)
                    encontrado = True
                Else
                    i = i + 1
                End If
            Loop
        Else
            ' A condition with no 5973 separator is a single segment and is checked directly at
            ' index 0.
            If Trim(UCase(Split(condiciones(i), StringResource.ReadString(5349))(0))) = UCase(CampoFiltrado) Then
                returnvalue = UCase(Split(condiciones(i), StringResource.ReadString(5349))(1))
                returnvalue = Trim(returnvalue)
                If Left(returnvalue, 1) = StringResource.ReadString(516) Then returnvalue = Mid(returnvalue, 2)
                If Right(returnvalue, 1) = StringResource.ReadString(516) Then returnvalue = Mid(returnvalue, 1, Len(returnvalue) - 1)
            End If

        End If

        Return returnvalue
    End Function

    ''' <summary>
    ''' Appends one executed statement as a line of text to a file next to the program, after
    ''' removing every occurrence of resource 2751. `tienda` equal to resource 7222 selects file
    ''' name 7239, and any other value selects 7272. The `StreamWriter` is opened in append mode, so
    ''' the file is created if absent and existing lines are kept.
    ''' </summary>
    Private Sub GuardarConsultaPendiente(ByVal SelectPasado As String, ByVal tienda As String)
        Dim nombreFichero As String

        SelectPasado = Replace(SelectPasado, StringResource.ReadString(2751), "")

        ' The stored flag decides whether resource 5164 is appended to the directory before the
        ' file name is added.
        nombreFichero = ObtenerDirectorioEjecucion(BinaryResource.ReadInt32(5536) <> 0)

        nombreFichero = nombreFichero

        Dim NumFichero As Integer = FreeFile()
        Dim fichero_Salida As String
        If tienda = StringResource.ReadString(7222) Then
            fichero_Salida = nombreFichero + StringResource.ReadString(7239)
        Else
            fichero_Salida = nombreFichero + StringResource.ReadString(7272)
        End If
        ' The writer is closed right after the single write, so each call opens and releases the
        ' file on its own.
        Dim FicheroConsultasPendientes As New IO.StreamWriter(fichero_Salida, append:=True)  'append:=False > Reemplaza el contenido del fichero | append:=True > Añade al contenido del fichero
        FicheroConsultasPendientes.WriteLine(SelectPasado)
        FicheroConsultasPendientes.Close()
    End Sub

    ''' <summary>
    ''' Takes the `DataSource` file name, keeps the text before the first resource 5976, and returns
    ''' it upper-cased. If the connection string matches either of the two texts the constructor
    ''' tests, `Database` is used instead. `GetFileName` returns a `DataSource` without path
    ''' separators unchanged.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        nombreBD = Split(IO.Path.GetFileName(Me._conexion.DataSource), StringResource.ReadString(5976))(0)

        If LCase(_conexion.ConnectionString).Contains(StringResource.ReadString(7289)) Or
                LCase(_conexion.ConnectionString).Contains(StringResource.ReadString(7298)) Then
            nombreBD = _conexion.Database
        End If

        Return UCase(nombreBD)
    End Function

    ''' <summary>
    ''' Starts from the folder of the calling assembly's file. When `mostrarDir` is True it appends
    ''' resource 5164, the same text `AbrirConexionXTipoPrograma` places after the startup path.
    ''' </summary>
    Private Function ObtenerDirectorioEjecucion(Optional ByVal mostrarDir As Boolean = False) As String
        'obtener el directorio de ejecución del programa
        Dim returnValue As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetCallingAssembly().Location)

        'Modificamos la ruta, si procede
        If mostrarDir Then
            returnValue += StringResource.ReadString(5164)
        End If

        Return returnValue
    End Function
End Class
