' Wraps an open OLE DB connection and runs SQL, built as plain text, against it, returning
' readers, tables or affected-row counts. The two shared factory methods build a connection string
' from resource strings, the startup path and a program type, open it and wrap it. The Insert,
' Update and Delete helpers turn a delimited field/value list into a statement, read the target
' table's column types to decide how each value is written, and execute it through GrabacionBD.
' When the write did not fail and migration is requested, the statement is appended to a text
' file. Every query method rewrites the SQL text first when the connection string marked the
' instance as SQL Server. Errors are shown in message boxes instead of being thrown, so callers
' receive Nothing or zero.
Imports System.Data.OleDb
Imports AppHost.ResourceStrings

Namespace RenbeDex
Public Class ConexionNet
    ''' <summary>
    ''' The wrapped connection, shared by every command, adapter and reader this class creates;
    ''' nothing in the class opens or closes it after construction.
    ''' </summary>
    Public Property _conexion As OleDbConnection
    ''' <summary>
    ''' Decimal separator of the current thread's culture, captured once at construction; the value
    ''' builders compare it with a resource string to decide how decimal text is rewritten.
    ''' </summary>
    Private separadorDecimal As String
    ''' <summary>
    ''' Set only in the constructor; it switches on the SQL rewriting in every query method and
    ''' selects the SQL Server update builder in Update_BD_Local.
    ''' </summary>
    Private esSqlServer As Boolean = False
    ''' <summary>
    ''' Reset at the start of each GrabacionBD and set when it catches an exception; the Insert,
    ''' Update and Delete helpers read it right after their own GrabacionBD call, so it reflects
    ''' only the most recent write.
    ''' </summary>
    Private grabacionFallida As Boolean = False

    ''' <summary>
    ''' The constructor does not open the connection; the factory methods open it before wrapping
    ''' it.
    ''' </summary>
    Public Sub New(Conexion As OleDbConnection)
        _conexion = Conexion 'Tomamos la cadena de conexión
        separadorDecimal = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' The lowercased connection string is checked for two resource substrings, and either
        ' match turns on SQL Server mode for the lifetime of the instance.
        If LCase(Conexion.ConnectionString).Contains(GetString(7512)) Or LCase(Conexion.ConnectionString).Contains(GetString(7521)) Then
            esSqlServer = True
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a program type through InputBox, maps known values to a resource string,
    ''' and opens a connection whose string embeds that value; returns Nothing if the input is empty
    ''' or the open fails.
    ''' </summary>
    Public Shared Function AbrirConexion() As ConexionNet
        Dim tipo_de_programa As String = ""
        Dim msg As String = ""
        Dim cadena As String = ""
        Dim tipo As Boolean = False

        tipo_de_programa = InputBox(GetString(4698), GetString(5208))
        Dim resultado As Long = -1

        'Comprobamos el tipo de programa para poder abrir adecuadamente la conexión
        Select Case Trim(tipo_de_programa)
            Case GetString(5247)
                msg = GetString(5274)
            Case GetString(5250)
                msg = GetString(5301)
            Case GetString(5253)
                msg = GetString(5324)
            Case GetString(5256)
                msg = GetString(5341)
            Case GetString(5259)
                msg = GetString(5372)
            Case GetString(5262)
                msg = GetString(5399)
            Case GetString(5265)
                msg = GetString(5420)
            Case GetString(5268)
                msg = GetString(5443)
            Case GetString(5271)
                msg = GetString(5462)
            Case Else
                msg = tipo_de_programa
        End Select

        ' An empty InputBox result leaves msg empty, so no connection is attempted and the
        ' function returns Nothing.
        If msg.Length > 0 Then
            ' Connection string = resource prefix + application startup path + resource separator
            ' + mapped type + resource suffix.
            cadena = GetString(5475) & Application.StartupPath & GetString(5568) & msg & GetString(5571)
            If tipo Then cadena = GetString(5682) & msg & GetString(5785)
            Dim cone As New OleDbConnection(cadena)

            Try
                ' A failed Open is reported in a message box and control falls through to Return
                ' Nothing, so callers must test the result.
                cone.Open()
                Dim con As New ConexionNet(cone)
                Return con
            Catch ex As Exception
                Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
            End Try

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same flow as AbrirConexion without the prompt: the caller's type is inserted unmapped, with
    ''' a different suffix resource. A Nothing argument throws on .Length before the Try block.
    ''' </summary>
    Public Shared Function AbrirConexionXTipoPrograma(ByVal tipoPrograma As String) As ConexionNet
        Dim cadena As String = ""
        Dim resultado As Long = -1

        'Comprobamos el tipo de programa para poder abrir adecuadamente la conexión
        If tipoPrograma.Length > 0 Then
            cadena = GetString(5475) & Application.StartupPath & GetString(5568) & tipoPrograma & GetString(5959)
            Dim cone As New OleDbConnection(cadena)

            Try
                cone.Open()
                Dim con As New ConexionNet(cone)
                Return con
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs a query and returns a live OleDbDataReader bound to the shared connection; on any error
    ''' a message is shown and Nothing is returned, so callers must check for Nothing and close the
    ''' reader themselves.
    ''' </summary>
    Public Function ConsultaBD(ByVal consulta As String) As OleDbDataReader
        Dim drResultados As OleDbDataReader = Nothing

        ' SQL Server rewriting: two literal replacements followed by two case-insensitive regex
        ' replacements. The same block is repeated in every query method, so a change here must be
        ' copied to the others.
        If esSqlServer Then
            consulta = consulta.Replace(GetString(6064), GetString(754))
            consulta = consulta.Replace(GetString(3329), GetString(6067))
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6070), GetString(6081), Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6084), GetString(5247), Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Dim cmConsultaBD As New OleDbCommand

        Try
            cmConsultaBD = New OleDbCommand(consulta, _conexion)
            drResultados = cmConsultaBD.ExecuteReader()
        Catch oledbEx As OleDbException
            MsgBox(oledbEx.ToString)
        Catch ex As Exception
            Dim msg As MsgBoxResult = MsgBox(ex.ToString)
        End Try

        ' The command is disposed whether or not execution succeeded.
        If cmConsultaBD IsNot Nothing Then
            cmConsultaBD.Dispose()
        End If

        Return drResultados
    End Function

    ''' <summary>
    ''' Fills a disconnected DataTable through an adapter and returns a reader over that table, so
    ''' no reader stays open on the shared connection. Returns Nothing on error.
    ''' </summary>
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Dim dtrResultados As DataTableReader = Nothing

        If esSqlServer Then
            consulta = consulta.Replace(GetString(6064), GetString(754))
            consulta = consulta.Replace(GetString(3329), GetString(6067))
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6070), GetString(6081), Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6084), GetString(5247), Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Try
            Dim da As New OleDbDataAdapter(consulta, _conexion)
            Dim dt As New DataTable

            Dim rows As Integer = da.Fill(dt)

            dtrResultados = dt.CreateDataReader
        Catch oledbEx As OleDbException
            ' In SQL Server mode the message also shows the rewritten query text and the provider
            ' error code, using the Information style and a resource caption.
            If esSqlServer Then
                MsgBox(GetString(6093) & consulta & GetString(6138) & oledbEx.ToString & GetString(6181) & oledbEx.ErrorCode, MsgBoxStyle.Information, GetString(6208))
            Else
                MsgBox(oledbEx.ToString)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return dtrResultados
    End Function

    'Método equivalente a ConsultaBD_DataTableReader pero devolvemos un DataTable en lugar de un DataTableReader
    Public Function ConsultaBD_DataTable(ByVal consulta As String) As DataTable
        ' The table is created before Fill, so when Fill throws the caller still gets a table
        ' (possibly empty) rather than Nothing; exceptions other than OleDbException are caught
        ' without any message.
        Dim dtResultados As DataTable = Nothing

        If esSqlServer Then
            consulta = consulta.Replace(GetString(6064), GetString(754))
            consulta = consulta.Replace(GetString(3329), GetString(6067))
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6070), GetString(6081), Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6084), GetString(5247), Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Try
            Dim da As New OleDbDataAdapter(consulta, _conexion)
            dtResultados = New DataTable
            da.Fill(dtResultados)
        Catch oledbEx As OleDbException
            MsgBox(oledbEx.ToString)
        Catch ex As Exception

        End Try

        Return dtResultados
    End Function

    ''' <summary>
    ''' Executes a non-query statement and returns the affected-row count, or 0 on failure. A
    ''' successful statement that touches no rows also returns 0, so grabacionFallida is the only
    ''' way to tell the two cases apart.
    ''' </summary>
    Public Function GrabacionBD(ByVal consulta As String) As Integer
        Dim numRegAfectados As Integer = 0

        If esSqlServer Then
            consulta = consulta.Replace(GetString(6064), GetString(754))
            consulta = consulta.Replace(GetString(3329), GetString(6067))
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6070), GetString(6081), Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, GetString(6084), GetString(5247), Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        Dim cmConsultaBD As New OleDbCommand

        ' Reset before each attempt so an earlier failure does not block migration logging for a
        ' later successful write.
        grabacionFallida = False
        Try
            cmConsultaBD = New OleDbCommand(consulta, _conexion)
            numRegAfectados = cmConsultaBD.ExecuteNonQuery()
        Catch oledbEx As OleDbException
            grabacionFallida = True
            MsgBox(oledbEx.ToString)
        Catch ex As Exception
            grabacionFallida = True
            MsgBox(ex.ToString)
        End Try

        If cmConsultaBD IsNot Nothing Then
            cmConsultaBD.Dispose()
        End If

        Return numRegAfectados
    End Function

    ''' <summary>
    ''' Parses Campos_Valores into field and value arrays, builds an INSERT through
    ''' GenerarValoresInsert, adds the tienda column and value when tienda is not empty, executes
    ''' it, and logs it for migration on success. The condicion parameter is not read.
    ''' </summary>
    Public Sub Insert_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String,
                               ByVal tienda As String,
                               ByVal Migracion As Boolean, Optional ByVal condicion As String = "")

        Dim cadenaValores As String = GetString(6243)
        'A partir de la tabla,el campo y el valor, preparamos la consulta para insertar
        Dim Separador_campos_valores = Split(Campos_Valores, GetString(253))
        Dim i As Integer
        'Esto es porque hay algun campo que contiene comas como textos largos, si hay dos comas juntas
        'es que es un campo con delimitadores de texto con mas de un campo dentro.
        For i = 0 To UBound(Separador_campos_valores) - 1
            ' A piece without the field/value marker is glued onto the previous piece and blanked.
            ' The first piece must contain the marker, because a marker-less piece at index 0
            ' would index element -1.
            If InStr(Separador_campos_valores(i), GetString(6246)) = 0 Then
                Separador_campos_valores(i - 1) = Separador_campos_valores(i - 1) + Separador_campos_valores(i)
                Separador_campos_valores(i) = ""
            End If
        Next i

        'Generamos el array
        Dim ArrayCampos(UBound(Separador_campos_valores)), ArrayValores(UBound(Separador_campos_valores)) As String
        ' The arrays keep the piece indexes; blanked pieces leave Nothing entries, which the value
        ' builders skip because Nothing compares equal to "" in VB.
        For i = 0 To UBound(Separador_campos_valores) - 1
            If Separador_campos_valores(i) <> "" Then
                ArrayCampos(i) = Split(Separador_campos_valores(i), GetString(6246))(0)
                ' The value is the text between the first and second markers; any text after a
                ' second marker is dropped. Occurrences of resource 253 inside the value are
                ' replaced with resource 4205.
                ArrayValores(i) = Replace(Split(Separador_campos_valores(i), GetString(6246))(1), GetString(253), GetString(4205))

                ' Every column except the one at index UBound - 1 is followed by resource 2263.
                ' That last column gets a different closer, 6249, when tienda is set (which opens
                ' room for the extra store column) and 1641 otherwise.
                If i < UBound(Separador_campos_valores) - 1 Then
                    cadenaValores = cadenaValores & ArrayCampos(i) & GetString(2263)
                Else
                    If tienda.Length > 0 Then
                        cadenaValores = cadenaValores & ArrayCampos(i) & GetString(6249)
                    Else
                        cadenaValores = cadenaValores & ArrayCampos(i) & GetString(1641)
                    End If
                End If
            End If
        Next i

        Dim insert As String
        insert = GenerarValoresInsert(Tabla, ArrayCampos, ArrayValores)
        If insert.Length > 0 Then
            If tienda.Length > 0 Then
                ' With tienda set, the last character of the value list is cut off and the store
                ' value is appended between resources 6270 and 1281, matching the extra column
                ' added to the column list.
                insert = Mid(insert, 1, Len(insert) - 1)
                insert = insert & GetString(6270) & tienda & GetString(1281)
            End If
            Dim consulta As String
            ' Statement = resource prefix + table + resource 4205 + column list + resource 6302 +
            ' value list. The row count returned by GrabacionBD is ignored.
            consulta = GetString(6277) & Tabla & GetString(4205) & cadenaValores & GetString(6302) & insert
            GrabacionBD(consulta)

            ' Migration is logged only when requested and the write just executed did not set
            ' grabacionFallida.
            If Migracion = True And Not grabacionFallida Then
                RegistrarMigracion(consulta, tienda)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parses Campos_Valores exactly as Insert_BD_Local does, then builds an UPDATE whose shape
    ''' depends on SQL Server mode and on whether a condition is given. Optionally records an audit
    ''' record first, then executes the UPDATE and returns the affected-row count (0 on failure).
    ''' </summary>
    Public Function Update_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String,
                                    ByVal tienda As String,
                                    ByVal Migracion As Boolean, Optional ByVal condicion As String = "",
                                    Optional ByVal GeneraIncidencia As Boolean = False, Optional ByVal CodIncidencia As String = "",
                                    Optional ByVal DetalleModificacion As String = "", Optional textolibreincidencia As String = "", Optional ByVal codEmpleado_autor As Long = -1) As Integer

        Dim cadenaValores As String = GetString(6243)
        'A partir de la tabla,el campo y el valor, preparamos la consulta para insertar
        Dim Separador_campos_valores = Split(Campos_Valores, GetString(253))
        Dim i As Integer
        'Esto es porque hay algun campo que contiene comas como textos largos, si hay dos comas juntas
        'es que es un campo con delimitadores de texto con mas de un campo dentro.
        For i = 0 To UBound(Separador_campos_valores) - 1
            If InStr(Separador_campos_valores(i), GetString(6246)) = 0 Then
                Separador_campos_valores(i - 1) = Separador_campos_valores(i - 1) + Separador_campos_valores(i)
                Separador_campos_valores(i) = ""
            End If
        Next i

        'Generamos el array
        Dim ArrayCampos(UBound(Separador_campos_valores)), ArrayValores(UBound(Separador_campos_valores)) As String
        For i = 0 To UBound(Separador_campos_valores) - 1
            If Separador_campos_valores(i) <> "" Then
                ArrayCampos(i) = Split(Separador_campos_valores(i), GetString(6246))(0)
                ArrayValores(i) = Replace(Split(Separador_campos_valores(i), GetString(6246))(1), GetString(253), GetString(4205))

                If i < UBound(Separador_campos_valores) - 1 Then
                    cadenaValores = cadenaValores & ArrayCampos(i) & GetString(2263)
                Else
                    cadenaValores = cadenaValores & ArrayCampos(i) & GetString(6319)
                End If
            End If
        Next i

        Dim insert, update As String
        Dim numRegAfec As Integer

        ' SQL Server mode: the SET list comes from GenerarValoresUpdateSqlServer, the store
        ' assignment is added when tienda is set, and the trimmed condition follows resource 6371
        ' when one is given.
        If esSqlServer Then
            insert = GenerarValoresUpdateSqlServer(Tabla, ArrayCampos, ArrayValores)
            If tienda.Length > 0 Then
                insert = insert & GetString(6324) & tienda & GetString(754)
            End If

            If condicion = "" Then
                update = GetString(6345) & Tabla & GetString(6360) & insert
            Else
                condicion = Trim(condicion)
                update = GetString(6345) & Tabla & GetString(6360) & insert & GetString(6371) & condicion
            End If
        Else
            insert = GenerarValoresUpdate(Tabla, ArrayCampos, ArrayValores)
            If tienda.Length > 0 Then
                insert = insert & GetString(6386) & tienda & GetString(754)
            End If

            If condicion = "" Then
                Dim tabla_temp As String = GetString(6425) & Tabla & GetString(6456)
                update = GetString(6345) & tabla_temp & GetString(6360) & insert
            Else
                condicion = Trim(condicion)
                Dim tabla_temp As String = GetString(6425) & Tabla & GetString(6456)
                update = GetString(6345) & tabla_temp & GetString(6360) & insert
                ' The check uses the lowercased condition, but the Split uses the original text,
                ' so only occurrences of token 6483 written in that exact case are split.
                If LCase(condicion).Contains(GetString(6483)) Then
                    Dim delimitador As String() = New String() {GetString(6483)}
                    Dim vectorUnionesFrom As String() = condicion.Split(delimitador, StringSplitOptions.None)
                    Dim unionesFrom As String = ""
                    ' Each piece is prefixed with resource 6494 and the pieces are joined again by
                    ' the token. Example: a condition of "A", token, "B" becomes 6494 + "A" +
                    ' token + 6494 + "B". The loop reuses i, which is no longer needed by this
                    ' point.
                    For i = 0 To vectorUnionesFrom.Count - 1
                        If i = vectorUnionesFrom.Count - 1 Then
                            unionesFrom = unionesFrom & GetString(6494) & vectorUnionesFrom(i).ToString
                        Else
                            unionesFrom = unionesFrom & GetString(6494) & vectorUnionesFrom(i).ToString & GetString(6483)
                        End If
                    Next
                    update = update & GetString(6371) & unionesFrom
                Else
                    update = update & GetString(6513) & condicion
                End If
            End If
        End If
        'Generamos e insertamos la incidencia de la modificacion si se requiere
        If GeneraIncidencia Then GenerarIncidencia(Tabla, condicion, insert, DetalleModificacion, CodIncidencia, codEmpleado_autor, textolibreincidencia)

        ' GrabacionBD also resets grabacionFallida here, so any failure inside GenerarIncidencia
        ' does not affect the migration decision below.
        numRegAfec = GrabacionBD(update)

        If Migracion And Not grabacionFallida Then
            RegistrarMigracion(update, tienda)
        End If
        Return numRegAfec
    End Function

    ''' <summary>
    ''' Builds a DELETE for the table. When condicion is empty, no filter is appended and the
    ''' statement targets every row of the table. Executes it and logs it for migration on success.
    ''' </summary>
    Public Sub Delete_BD_Local(ByVal Tabla As String,
                               ByVal tienda As String,
                               ByVal Migracion As Boolean, Optional ByVal condicion As String = "")
        Dim delete As String
        If condicion = "" Then
            delete = GetString(6546) & Tabla
        Else
            delete = GetString(6546) & Tabla & GetString(6371) & condicion
        End If
        GrabacionBD(delete)

        If Migracion And Not grabacionFallida Then
            RegistrarMigracion(delete, tienda)
        End If
    End Sub

    ''' <summary>
    ''' Returns the parenthesised value list for an INSERT. A query built from the table name fills
    ''' a DataSet, which is used only for the column data types; each value is then written
    ''' according to the .NET type name of its column.
    ''' </summary>
    Private Function GenerarValoresInsert(ByVal tabla As String, ByVal campos() As String, ByVal valores() As String) As String
        Dim insert, camposvalores As String
        Dim i As Integer

        insert = ""
        camposvalores = ""
        Dim dataset As New DataSet
        Dim dataad As New OleDbDataAdapter(GetString(6571) & tabla, _conexion)
        dataset.Reset()
        Dim rows As Integer = dataad.Fill(dataset, GetString(6612))

        ' Every non-empty field name must match a column of the filled table: the
        ' DataColumnCollection string indexer returns Nothing for an unknown name, and reading
        ' .DataType then throws outside any Try block.
        For i = 0 To UBound(campos) - 1
            If campos(i) <> "" Then
                ' Values that contain resource 754 have each occurrence replaced by resource 6623
                ' before the value is embedded in the SQL text.
                If valores(i) IsNot Nothing Then
                    If valores(i).Contains(GetString(754)) Then
                        valores(i) = valores(i).Replace(GetString(754), GetString(6623))
                    End If
                End If
                Select Case dataset.Tables(GetString(6612)).Columns(campos(i)).DataType.ToString
                    ' For the first four type names, the value is embedded raw, with no
                    ' delimiters.
                    Case GetString(6626)
                        camposvalores = camposvalores & valores(i) & GetString(2263)
                    Case GetString(6651)
                        camposvalores = camposvalores & valores(i) & GetString(2263)
                    Case GetString(6676)
                        camposvalores = camposvalores & valores(i) & GetString(2263)
                    Case GetString(6701)
                        camposvalores = camposvalores & valores(i) & GetString(2263)
                    ' Decimal text is normalised. If the culture separator equals resource 6867,
                    ' every 6870 is removed and then each 6867 becomes 6870; for example "1" +
                    ' 6870 + "234" + 6867 + "5" becomes "1234" + 6870 + "5". Otherwise every 6867
                    ' is removed.
                    Case GetString(6730)
                        Dim cadena_valores As String
                        cadena_valores = valores(i)
                        If separadorDecimal = GetString(6867) Then
                            cadena_valores = cadena_valores.Replace(GetString(6870), "")
                            cadena_valores = cadena_valores.Replace(GetString(6867), GetString(6870))
                        Else
                            cadena_valores = cadena_valores.Replace(GetString(6867), "")
                        End If

                        camposvalores = camposvalores & cadena_valores & GetString(2263)
                    Case GetString(6757)
                        ' An empty value is written as 0; a value of Nothing throws on .Length.
                        camposvalores = camposvalores & IIf(valores(i).Length = 0, 0, valores(i)) & GetString(2263)
                    ' All remaining types, including any type name not listed, are wrapped between
                    ' resources 754 and 1634.
                    Case GetString(6786)
                        camposvalores = camposvalores & GetString(754) & valores(i) & GetString(1634)
                    Case GetString(6817)
                        camposvalores = camposvalores & GetString(754) & valores(i) & GetString(1634)
                    Case GetString(6840)
                        camposvalores = camposvalores & GetString(754) & valores(i) & GetString(1634)
                    Case Else
                        camposvalores = camposvalores & GetString(754) & valores(i) & GetString(1634)
                End Select
            End If
        Next i
        ' Drops the last two characters, the trailing delimiter appended after the final value. At
        ' least one field must have been processed, because an empty string gives Mid a length of
        ' -2, which throws.
        camposvalores = Mid(camposvalores, 1, Len(camposvalores) - 2)
        camposvalores = GetString(6243) & camposvalores & GetString(1641)

        insert = camposvalores

        Return insert
    End Function

    ''' <summary>
    ''' Función que nos crea las contrabarras necesarias para ejecutar la sql con la expresión datetime de SQL SERVER
    ''' </summary>
    Private Function GenerarValoresUpdateSqlServer(ByVal tabla As String, ByVal campos() As String, ByVal valores() As String) As String
        ' Builds the SET list for SQL Server with the same type switch as GenerarValoresInsert.
        ' Raw types are emitted as field + marker 6246 + value; delimited types use resource 6873
        ' before the value and 1634 after it. Names and values are not trimmed.
        Dim insert, camposvalores As String
        Dim i As Integer

        insert = ""
        camposvalores = ""
        Dim dataset As New DataSet
        Dim dataad As New OleDbDataAdapter(GetString(6571) & tabla, _conexion)
        dataset.Reset()
        Dim rows As Integer = dataad.Fill(dataset, GetString(6612))

        For i = 0 To UBound(campos) - 1
            If campos(i) <> "" Then
                If valores(i) IsNot Nothing Then
                    If valores(i).Contains(GetString(754)) Then
                        valores(i) = valores(i).Replace(GetString(754), GetString(6623))
                    End If
                End If
                Select Case dataset.Tables(GetString(6612)).Columns(campos(i)).DataType.ToString
                    Case GetString(6626)
                        camposvalores = camposvalores & campos(i) & GetString(6246) & valores(i) & GetString(2263)
                    Case GetString(6651)
                        camposvalores = camposvalores & campos(i) & GetString(6246) & valores(i) & GetString(2263)
                    Case GetString(6676)
                        camposvalores = camposvalores & campos(i) & GetString(6246) & valores(i) & GetString(2263)
                    Case GetString(6701)
                        camposvalores = camposvalores & campos(i) & GetString(6246) & valores(i) & GetString(2263)
                    Case GetString(6730)
                        Dim cadena_valores As String
                        cadena_valores = valores(i)
                        If separadorDecimal = GetString(6867) Then
                            cadena_valores = cadena_valores.Replace(GetString(6870), "")
                            cadena_valores = cadena_valores.Replace(GetString(6867), GetString(6870))
                        Else
                            cadena_valores = cadena_valores.Replace(GetString(6867), "")
                        End If

                        camposvalores = camposvalores & campos(i) & GetString(6246) & cadena_valores & GetString(2263)
                    Case GetString(6757)
                        camposvalores = camposvalores & campos(i) & GetString(6246) & IIf(valores(i).Length = 0, 0, valores(i)) & GetString(2263)
                    Case GetString(6786)
                        camposvalores = camposvalores & campos(i) & GetString(6873) & valores(i) & GetString(1634)
                    Case GetString(6817)
                        camposvalores = camposvalores & campos(i) & GetString(6873) & valores(i) & GetString(1634)
                    Case GetString(6840)
                        camposvalores = camposvalores & campos(i) & GetString(6873) & valores(i) & GetString(1634)
                    Case Else
                        camposvalores = camposvalores & campos(i) & GetString(6873) & valores(i) & GetString(1634)
                End Select
            End If
        Next i
        ' Removes the trailing two-character delimiter, with the same rule as
        ' GenerarValoresInsert: at least one processed field is required.
        camposvalores = Mid(camposvalores, 1, Len(camposvalores) - 2)

        insert = camposvalores

        Return insert
    End Function


    ''' <summary>
    ''' Builds the SET list for non-SQL Server providers. Field names and values are trimmed, each
    ''' assignment is prefixed with resource 6878 and 6870, and the column type lookup uses the
    ''' trimmed name.
    ''' </summary>
    Private Function GenerarValoresUpdate(ByVal tabla As String, ByVal campos() As String, ByVal valores() As String) As String
        Dim update As String = GetString(6878)
        Dim i As Integer
        Dim cadenaValores As String = ""
        Dim camposvalores As String = ""

        Dim dataset As New DataSet
        Dim dataad As New OleDbDataAdapter(GetString(6571) & tabla, _conexion)
        dataset.Reset()
        Dim rows As Integer = dataad.Fill(dataset, GetString(6612))

        For i = 0 To UBound(campos) - 1
            If campos(i) <> "" Then
                If valores(i) IsNot Nothing Then
                    If valores(i).Contains(GetString(754)) Then
                        valores(i) = valores(i).Replace(GetString(754), GetString(6623))
                    End If
                End If
                Select Case dataset.Tables(GetString(6612)).Columns(Trim(campos(i))).DataType.ToString
                    Case GetString(6626)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6246) & Trim(valores(i)) & GetString(2263)
                    Case GetString(6651)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6246) & Trim(valores(i)) & GetString(2263)
                    Case GetString(6676)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6246) & Trim(valores(i)) & GetString(2263)
                    Case GetString(6701)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6246) & Trim(valores(i)) & GetString(2263)
                    Case GetString(6730)
                        Dim cadena_valores As String
                        cadena_valores = Trim(valores(i))
                        If separadorDecimal = GetString(6867) Then
                            cadena_valores = cadena_valores.Replace(GetString(6870), "")
                            cadena_valores = cadena_valores.Replace(GetString(6867), GetString(6870))
                        Else
                            cadena_valores = cadena_valores.Replace(GetString(6867), "")
                        End If

                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6246) & cadena_valores & GetString(2263)
                    Case GetString(6757)
                        ' The emptiness test runs on the untrimmed value, so a value of two spaces
                        ' has Length 2, skips the 0 substitute, and is written as an empty string
                        ' after Trim.
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6246) & IIf(valores(i).Length = 0, 0, Trim(valores(i))) & GetString(2263)
                    Case GetString(6786)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6873) & Trim(valores(i)) & GetString(1634)
                    Case GetString(6817)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6873) & Trim(valores(i)) & GetString(1634)
                    Case GetString(6840)
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6873) & Trim(valores(i)) & GetString(1634)
                    Case Else
                        camposvalores = camposvalores & update & GetString(6870) & Trim(campos(i)) & GetString(6873) & Trim(valores(i)) & GetString(1634)
                End Select
            End If
        Next i
        camposvalores = Mid(camposvalores, 1, Len(camposvalores) - 2)

        cadenaValores = camposvalores

        Return cadenaValores
    End Function

    ''' <summary>
    ''' Función que genera y graba la incidencia orientada a las auditorías internas
    ''' </summary>
    ''' <param name="Tabla">Tabla que se ha modificado</param>
    ''' <param name="condicion">Condición de selección para poder saber cuales han sido los registros modificados</param>
    ''' <param name="cadenaValores">Cadena del update que hemos realizado.</param>
    ''' <param name="DetalleModificacion">Detalles di los valores de los campos que contienen las condiciones de búsqueda</param>
    ''' <param name="textolibreincidencia">Texto introducido por el usuario</param>
    Public Sub GenerarIncidencia(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String, ByVal DetalleModificacion As String,
                                 ByVal codigoIncidencia As String, ByVal codEmpleado_Autor As Long, Optional ByVal textolibreincidencia As String = "")
        Dim columnaCondicion As String = ""
        Dim columnaValor As String = ""
        Dim CantidadAnterior As String = ""
        Dim CantidadSiguiente As String = ""
        Dim ImporteAnterior As String = ""
        Dim ImporteSiguiente As String = ""
        Dim CampoCondicion As String = ""
        Dim CampoValor As String = ""
        Dim CampoImporte As String = ""
        Dim insert As String = ""

        insert = ""
        ' The date and time use the current culture's short formats. The author code defaults to
        ' -1 in Update_BD_Local and is written as is.
        If DetalleModificacion = "" Then
            insert = GetString(6895) & Date.Now.ToShortDateString & GetString(1272) & Date.Now.ToShortTimeString & GetString(1634) & codigoIncidencia & GetString(6270) & Tabla & GetString(1272) & Replace(condicion, GetString(754), GetString(4297)) & GetString(7327) & textolibreincidencia & GetString(7394) & codEmpleado_Autor & GetString(1641)
            GrabacionBD(insert)
        Else
            ' DetalleModificacion must hold at least three pieces separated by resource 253; with
            ' fewer, indexes (1) or (2) throw. The three pieces are the column names to compare.
            CampoCondicion = Split(DetalleModificacion, GetString(253))(0)
            CampoValor = Split(DetalleModificacion, GetString(253))(1)
            CampoImporte = Split(DetalleModificacion, GetString(253))(2)

            If CompararValores(Tabla, condicion, cadenaValores, CampoCondicion, columnaCondicion, CantidadAnterior, CampoValor, columnaValor, CantidadSiguiente, CampoImporte, ImporteAnterior, ImporteSiguiente) Then
                insert = GetString(6895) & Date.Now.ToShortDateString & GetString(1272) & Date.Now.ToShortTimeString & GetString(1634) & codigoIncidencia & GetString(6270) & Tabla & GetString(1272) & Replace(condicion, GetString(754), GetString(4297)) & GetString(1272) & CampoCondicion & GetString(7399) & columnaCondicion & GetString(7399) & CantidadAnterior & GetString(1272) & CampoValor & GetString(7399) & columnaValor & GetString(7399) & CantidadSiguiente & GetString(1272) & CampoImporte & GetString(7399) & ImporteAnterior & GetString(7399) & ImporteSiguiente & GetString(7399) & textolibreincidencia & GetString(7394) & codEmpleado_Autor & GetString(1641)
                GrabacionBD(insert)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects the first column and, when given, the value and amount columns from the table under
    ''' the condition. It then compares each value on the first row read with the new value parsed
    ''' from the SET fragment. Differences are returned through the ByRef arguments, and the result
    ''' is True when any differ.
    ''' </summary>
    Private Function CompararValores(ByVal tabla As String, ByVal condicion As String,
                                     ByVal cadenaValores As String, ByVal campoCondicion As String, ByRef columnaCondicion As String,
                                     ByRef cantidadAnterior As String, ByVal campoValor As String, ByRef columnaValor As String,
                                     ByRef cantidadSiguiente As String, ByVal campoImporte As String, ByRef importeAnterior As String,
                                     ByRef importeSiguiente As String) As Boolean

        Dim Cadena As String = ""
        Dim drResultados As DataTableReader
        Dim ValorTXT As String = ""
        Dim Exito As Boolean = False
        'Cargamos la cadena
        Cadena = GetString(7406) & campoCondicion
        If campoValor <> "" Then Cadena = Cadena & GetString(2263) & campoValor
        If campoImporte <> "" Then Cadena = Cadena & GetString(2263) & campoImporte
        Cadena = Cadena & GetString(7421) & tabla & GetString(6371) & condicion

        drResultados = ConsultaBD_DataTableReader(Cadena)

        ' When the query fails or returns no rows, nothing is compared and the function returns
        ' False with only the three escaping replacements applied.
        If drResultados IsNot Nothing AndAlso drResultados.Read Then
            'La primera condición
            ValorTXT = ObtenerValorCampo(cadenaValores, campoCondicion)
            On Error Resume Next
            Err.Clear()
            ' Numeric path first. Str adds a leading space for non-negative numbers, hence the
            ' Trim. For example, a stored 5 gives " 5", which differs from a new "7", so
            ' columnaCondicion becomes " 5" (untrimmed) and cantidadAnterior becomes "7".
            If Trim(UCase(Str(drResultados(0)))) <> Trim(ValorTXT) Then
                columnaCondicion = UCase(Str(drResultados(0)))
                cantidadAnterior = ValorTXT
                Exito = True
            End If

            ' If Str raised an error, the stored value is compared again as uppercased text. On
            ' Error Resume Next stays active, so errors in this retry are also swallowed until On
            ' Error GoTo 0.
            If Err.Number <> 0 Then
                If Trim(UCase(drResultados(0))) <> Trim(ValorTXT) Then
                    columnaCondicion = drResultados(0)
                    cantidadAnterior = ValorTXT
                    Exito = True
                End If
            End If
            On Error GoTo 0
            'La segunda condición
            If campoValor <> "" Then
                ValorTXT = ObtenerValorCampo(cadenaValores, campoValor)
                On Error Resume Next
                Err.Clear()
                If Trim(UCase(Str(drResultados(1)))) <> Trim(ValorTXT) Then
                    columnaValor = UCase(Str(drResultados(1)))
                    cantidadSiguiente = ValorTXT
                    Exito = True
                End If
                If Err.Number <> 0 Then
                    If Trim(UCase(drResultados(1))) <> Trim(ValorTXT) Then
                        columnaValor = drResultados(1)
                        cantidadSiguiente = ValorTXT
                        Exito = True
                    End If
                End If
                On Error GoTo 0
            End If

            If campoImporte <> "" Then
                ValorTXT = ObtenerValorCampo(cadenaValores, campoImporte)
                On Error Resume Next
                Err.Clear()
                If Trim(UCase(Str(drResultados(2)))) <> Trim(ValorTXT) Then
                    importeAnterior = UCase(Str(drResultados(2)))
                    importeSiguiente = ValorTXT
                    Exito = True
                End If
                If Err.Number <> 0 Then
                    If Trim(UCase(drResultados(2))) <> Trim(ObtenerValorCampo(cadenaValores, campoImporte)) Then
                        importeAnterior = drResultados(2)
                        importeSiguiente = ValorTXT
                        Exito = True
                    End If
                End If
                On Error GoTo 0
            End If
        End If

        ' Only the three values read from the database are escaped here before they are embedded
        ' in the audit INSERT; the new values come from ObtenerValorCampo unescaped.
        columnaCondicion = Replace(columnaCondicion, GetString(754), GetString(4297))
        columnaValor = Replace(columnaValor, GetString(754), GetString(4297))
        importeAnterior = Replace(importeAnterior, GetString(754), GetString(4297))

        Return Exito
    End Function

    ''' <summary>
    ''' Splits the SET fragment on resource 6867 and looks for the first piece whose text before
    ''' marker 6246, trimmed and uppercased, equals the uppercased field name. It returns the text
    ''' after the marker, uppercased and trimmed, with one 754 stripped from each end. Returns ""
    ''' when no piece matches.
    ''' </summary>
    Private Function ObtenerValorCampo(ByVal cadenaValores As String, ByVal campo As String) As String
        Dim vecSoloCampos() As String = Split(cadenaValores, GetString(6867))
        Dim i As Integer
        Dim Exito As Boolean = False
        Dim ValorTXT As String = ""
        i = 0
        If UBound(vecSoloCampos) > 0 Then
            While i <= UBound(vecSoloCampos) And Not Exito
                ' A piece without the marker throws when index (1) is read, but only if its name
                ' matched; the comparison itself uses index (0), which always exists.
                If Trim(UCase(Split(vecSoloCampos(i), GetString(6246))(0))) = UCase(campo) Then
                    ValorTXT = UCase(Split(vecSoloCampos(i), GetString(6246))(1))
                    ValorTXT = Trim(ValorTXT)
                    If Left(ValorTXT, 1) = GetString(754) Then
                        ValorTXT = Mid(ValorTXT, 2)
                    End If
                    If Right(ValorTXT, 1) = GetString(754) Then
                        ValorTXT = Mid(ValorTXT, 1, Len(ValorTXT) - 1)
                    End If
                    Exito = True
                Else
                    i = i + 1
                End If
            End While
        Else
            ' A single-piece fragment is checked once, with the same rules as the loop.
            If Trim(UCase(Split(vecSoloCampos(i), GetString(6246))(0))) = UCase(campo) Then
                ValorTXT = UCase(Split(vecSoloCampos(i), GetString(6246))(1))
                ValorTXT = Trim(ValorTXT)
                If Left(ValorTXT, 1) = GetString(754) Then
                    ValorTXT = Mid(ValorTXT, 2)
                End If
                If Right(ValorTXT, 1) = GetString(754) Then
                    ValorTXT = Mid(ValorTXT, 1, Len(ValorTXT) - 1)
                End If
            End If
        End If
        Return ValorTXT
    End Function

    ''' <summary>
    ''' Appends the executed statement, with every resource 4200 removed, as one line to a migration
    ''' file. The store value picks between two file names, and StreamWriter in append mode creates
    ''' the file if it does not exist.
    ''' </summary>
    Private Sub RegistrarMigracion(ByVal consulta As String, ByVal tienda As String)
        Dim idfile As Integer
        Dim Queryfile As String
        consulta = Replace(consulta, GetString(4200), "")
        Dim RutaSitioSQL As String = ObtenerRutaAplicacion(False)
        RutaSitioSQL = RutaSitioSQL
        idfile = FreeFile()
        ' Only an exact match with resource 7445 selects the first file; every other store value,
        ' including an empty one, goes to the second.
        If tienda = GetString(7445) Then
            Queryfile = RutaSitioSQL & GetString(7462)
        Else
            Queryfile = RutaSitioSQL & GetString(7495)
        End If

        Dim sw As New System.IO.StreamWriter(Queryfile, True)
        sw.WriteLine(consulta)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Returns the uppercased file name of the connection's DataSource, cut at the first resource
    ''' 6870. For example, "x" + 6870 + "y" gives "X".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreLoc As String = ""
        nombreLoc = Split(System.IO.Path.GetFileName(_conexion.DataSource), GetString(6870))(0)
        Return UCase(nombreLoc)
    End Function

    ''' <summary>
    ''' Returns the folder of the assembly reported by GetCallingAssembly. The resource separator is
    ''' appended only when conBarra is True; RegistrarMigracion passes False, so the file-name
    ''' resources are joined directly onto the folder.
    ''' </summary>
    Private Function ObtenerRutaAplicacion(Optional ByVal conBarra As Boolean = False) As String
        Dim scriptDirectory As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetCallingAssembly().Location)
        If conBarra Then
            scriptDirectory = scriptDirectory & GetString(5568)
        End If
        Return scriptDirectory
    End Function

End Class
End Namespace
