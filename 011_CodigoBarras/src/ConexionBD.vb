' Wraps one open OleDb connection and turns delimited field/value strings into SQL statements that
' it runs against that connection. The two shared factories open the connection, either from a
' typed answer or from a file beside the program, and return Nothing when nothing can be opened.
' Reads go through three query methods and writes through GrabacionBD; all four first rewrite the
' SQL when the connection was flagged _esPostgres. Insert, update and delete read the target
' table's column types, so that each value is quoted or number-formatted to suit its column. They
' can also append the final statement to a file next to the assembly. Updates can first write an
' audit record that compares the row's current values with the new ones, so that step has to run
' before the write.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.CompilerServices

Public Class ConexionBD

    ''' <summary>
    ''' Set once in the constructor from the culture of the thread that creates the instance; later
    ''' culture changes do not affect how this instance normalises decimal values.
    ''' </summary>
    Private _decimalSep As String
    ''' <summary>
    ''' Every query, schema read and write uses this connection. The factories pass it in already
    ''' open, and nothing in the class closes it.
    ''' </summary>
    Public Property _conexion As OleDb.OleDbConnection
    ''' <summary>
    ''' Set only in the constructor. It selects the SQL rewriting in the four query methods and the
    ''' update formatter in Update_BD_Local.
    ''' </summary>
    Private _esPostgres As Boolean = False

    Public Sub New(ByVal Conexion As OleDbConnection)
        Me._conexion = Conexion
        Me._decimalSep = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' The same two-text test on the lower-cased connection string appears again in
        ' obtenerNombreBD, so both places need to change together.
        If LCase(Conexion.ConnectionString).Contains(Frases.Texto(7465)) Or LCase(Conexion.ConnectionString).Contains(Frases.Texto(7474)) Then Me._esPostgres = True
    End Sub

    ''' <summary>
    ''' Returns Nothing when the resolved value is empty or when Open throws; the exception is
    ''' discarded, so callers must check for Nothing and get no reason for the failure.
    ''' </summary>
    Public Shared Function AbrirConexion() As ConexionBD
        Dim Conexion As ConexionBD
        Dim esSQLite As Boolean = False
        Dim extensionBD As String = ""
        Dim respuesta As String
        ' InputBox blocks the calling UI thread until the user answers or closes the prompt.
        respuesta = InputBox(Frases.Texto(3440), Frases.Texto(4352))

        Dim ConectionString As String = ""
        Dim ordenConsulta As Long = -1

        Dim varNombreBD As String = Trim(respuesta)
        ' The trimmed answer is matched against fifteen phrase texts. Both 4383 and 4392 map to
        ' the 239 text, but only 4383 sets esSQLite, so those two differ only in which connection
        ' template is used.
        Select Case varNombreBD
            Case Frases.Texto(4383)
                extensionBD = Frases.Texto(239)
                esSQLite = True
            Case Frases.Texto(4386)
                extensionBD = Frases.Texto(4436)
            Case Frases.Texto(4389)
                extensionBD = Frases.Texto(266)
            Case Frases.Texto(4392)
                extensionBD = Frases.Texto(239)
            Case Frases.Texto(4395)
                extensionBD = Frases.Texto(293)
            Case Frases.Texto(4398)
                extensionBD = Frases.Texto(4467)
            Case Frases.Texto(4401)
                extensionBD = Frases.Texto(4486)
            Case Frases.Texto(4404)
                extensionBD = Frases.Texto(4507)
            Case Frases.Texto(4407)
                extensionBD = Frases.Texto(4532)
            Case Frases.Texto(4410)
                extensionBD = Frases.Texto(341)
            Case Frases.Texto(4413)
                extensionBD = Frases.Texto(422)
            Case Frases.Texto(4416)
                extensionBD = Frases.Texto(4553)
            Case Frases.Texto(4421)
                extensionBD = Frases.Texto(4560)
            Case Frases.Texto(4426)
                extensionBD = Frases.Texto(4579)
            Case Frases.Texto(4431)
                extensionBD = Frases.Texto(4598)
            Case Else
                ' Uses the original answer rather than the trimmed varNombreBD, so spaces the user
                ' typed around an unlisted value stay part of the connection string.
                extensionBD = respuesta
        End Select

        ' An empty value skips the connection attempt entirely.
        If extensionBD.Length > 0 Then
            ConectionString = Frases.Texto(4615) & extensionBD & Frases.Texto(4869)
            ' The SQLite template replaces the default one built on the line above; it does not
            ' wrap it.
            If esSQLite Then ConectionString = Frases.Texto(4980) & extensionBD & Frases.Texto(5073)
            Dim oleConexion As New OleDb.OleDbConnection(ConectionString)
            Try
                oleConexion.Open()
                Conexion = New ConexionBD(oleConexion)
            Catch ex As Exception
                Conexion = Nothing
            End Try
        Else
            Conexion = Nothing
        End If

        Return Conexion

    End Function

    ''' <summary>
    ''' Follows the same Nothing-on-failure rule as AbrirConexion. A Nothing tipoPrograma throws on
    ''' Length before the Try is reached.
    ''' </summary>
    Public Shared Function AbrirConexionXTipoPrograma(ByVal tipoPrograma As String) As ConexionBD
        Dim Conexion As ConexionBD

        Dim ConectionString As String = ""
        Dim ordenConsulta As Long = -1

        If tipoPrograma.Length > 0 Then
            ' The path is Application.StartupPath followed by the 5340 text and tipoPrograma.
            ' GetNombreBBDD appends the same 5340 text when asked to include the server.
            ConectionString = Frases.Texto(5247) & Application.StartupPath & Frases.Texto(5340) & tipoPrograma & Frases.Texto(4869)
            Dim oleConexion As New OleDb.OleDbConnection(ConectionString)
            Try
                oleConexion.Open()
                Conexion = New ConexionBD(oleConexion)
            Catch ex As Exception
                Conexion = Nothing
            End Try
        Else
            Conexion = Nothing
        End If

        Return Conexion

    End Function

    ''' <summary>
    ''' Unlike the two DataTable variants, rows are fetched from the connection only as the caller
    ''' advances the returned reader.
    ''' </summary>
    Public Function ConsultaBD(ByVal consulta As String) As OleDbDataReader
        Dim DR As OleDbDataReader = Nothing

        ' These four rewrites are repeated identically in every query method, so they must be kept
        ' in sync. The two literal replacements run before the two case-insensitive regex
        ' replacements, so the patterns see the already-replaced text.
        If Me._esPostgres Then
            consulta = consulta.Replace(Frases.Texto(5343), Frases.Texto(648))
            consulta = consulta.Replace(Frases.Texto(1954), Frases.Texto(5346))
            consulta = Regex.Replace(consulta, Frases.Texto(5349), Frases.Texto(3437), RegexOptions.IgnoreCase)
            consulta = Regex.Replace(consulta, Frases.Texto(5360), Frases.Texto(4389), RegexOptions.IgnoreCase)
        End If

        Dim cmd As New OleDbCommand
        Try
            cmd = New OleDbCommand(consulta, Me._conexion)
            DR = cmd.ExecuteReader
        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        End Try
        ' Reached only on success, because any exception has already propagated out of the catch
        ' blocks.
        If cmd IsNot Nothing Then cmd.Dispose()
        Return DR
    End Function

    ''' <summary>
    ''' Fills a whole DataTable first and returns a reader over that in-memory copy, so reading it
    ''' needs the connection no longer.
    ''' </summary>
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Dim DR As DataTableReader = Nothing

        If Me._esPostgres Then
            consulta = consulta.Replace(Frases.Texto(5343), Frases.Texto(648))
            consulta = consulta.Replace(Frases.Texto(1954), Frases.Texto(5346))
            consulta = Regex.Replace(consulta, Frases.Texto(5349), Frases.Texto(3437), RegexOptions.IgnoreCase)
            consulta = Regex.Replace(consulta, Frases.Texto(5360), Frases.Texto(4389), RegexOptions.IgnoreCase)
        End If

        Try
            ' DataAdapter.Fill opens the connection itself if it is closed and closes it again
            ' afterwards; an already open connection is left open.
            Dim da As New OleDbDataAdapter(consulta, Me._conexion)
            Dim dt = New DataTable
            Dim registros = da.Fill(dt)
            DR = dt.CreateDataReader()
        Catch ex As OleDbException
            ' Only for _esPostgres connections, a modal message shows the rewritten query, the
            ' exception text and its error code before the exception is rethrown.
            If Me._esPostgres Then MsgBox(Frases.Texto(5369) & consulta & Frases.Texto(5414) & ex.ToString() & Frases.Texto(5457) & ex.ErrorCode, MsgBoxStyle.Information, Frases.Texto(5484))
            Throw
        Catch ex As Exception
            Throw
        End Try
        Return DR
    End Function

    ''' <summary>
    ''' Same rewrite and fill as ConsultaBD_DataTableReader, but returns the DataTable itself.
    ''' </summary>
    Public Function ConsultaBD_DataTable(ByVal consulta As String) As DataTable
        Dim dt As DataTable = Nothing

        If Me._esPostgres Then
            consulta = consulta.Replace(Frases.Texto(5343), Frases.Texto(648))
            consulta = consulta.Replace(Frases.Texto(1954), Frases.Texto(5346))
            consulta = Regex.Replace(consulta, Frases.Texto(5349), Frases.Texto(3437), RegexOptions.IgnoreCase)
            consulta = Regex.Replace(consulta, Frases.Texto(5360), Frases.Texto(4389), RegexOptions.IgnoreCase)
        End If

        Try
            Dim da = New OleDbDataAdapter(consulta, Me._conexion)
            dt = New DataTable
            Dim registros = da.Fill(dt)
        Catch ex As OleDbException
            Throw
        Catch ex As Exception
            Throw
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns the affected row count from ExecuteNonQuery. Any exception is caught and discarded,
    ''' so a failed statement and one that touched zero rows both return 0. Every statement this
    ''' class builds, including the incident records, is executed here.
    ''' </summary>
    Public Function GrabacionBD(ByVal consulta As String) As Integer
        Dim RowsAffected As Integer = 0

        If Me._esPostgres Then
            consulta = consulta.Replace(Frases.Texto(5343), Frases.Texto(648))
            consulta = consulta.Replace(Frases.Texto(1954), Frases.Texto(5346))
            consulta = Regex.Replace(consulta, Frases.Texto(5349), Frases.Texto(3437), RegexOptions.IgnoreCase)
            consulta = Regex.Replace(consulta, Frases.Texto(5360), Frases.Texto(4389), RegexOptions.IgnoreCase)
        End If

        Dim cmd As New OleDbCommand
        Try
            cmd = New OleDbCommand(consulta, Me._conexion)
            RowsAffected = cmd.ExecuteNonQuery
        Catch ex As OleDbException
        Catch ex As Exception
        End Try
        If cmd IsNot Nothing Then cmd.Dispose()
        Return RowsAffected
    End Function

    ''' <summary>
    ''' Parses Campos_Valores into column names and values, formats the values from the table's
    ''' column types, runs the INSERT and optionally appends it to the migration file.
    ''' </summary>
    Public Sub Insert_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "")
        Dim i As Integer
        Dim sql As String
        'INSERT INTO <Tabla> (Codigo,Codigo,Codigo,..,Codigo) VALUES (Valor1,Valor2,Valor3,...,ValorN)
        Dim Cad As String = Frases.Texto(5519)

        ' A piece without the 5525 pair marker is appended to the previous piece and blanked. For
        ' example, pieces A<m>x, y, B<m>z, (empty) become A<m>xy, (blank), B<m>z. The separator
        ' itself is not restored, and the piece after the last separator is never examined.
        Dim Cadena() As String = Split(Campos_Valores, Frases.Texto(5522))
        For i = 0 To UBound(Cadena) - 1
            If InStr(Cadena(i), Frases.Texto(5525)) Then
            Else
                Cadena(i - 1) = Cadena(i - 1) + Cadena(i)
                Cadena(i) = ""
            End If
        Next

        ' Parallel arrays, one slot per piece. Blanked slots stay Nothing, and
        ' ObtenerFormatoInsert skips them through its Campos(i) <> "" test.
        Dim Campos(UBound(Cadena)) As String
        Dim Valores(UBound(Cadena)) As String

        For i = 0 To UBound(Cadena) - 1
            If Cadena(i) <> "" Then
                Campos(i) = Split(Cadena(i), Frases.Texto(5525))(0)
                ' Only the text between the first and second pair marker becomes the value;
                ' anything after a second marker is dropped.
                Valores(i) = Replace(Split(Cadena(i), Frases.Texto(5525))(1), Frases.Texto(5522), Frases.Texto(2888))

                ' Names are joined with the 227 text. The slot at UBound - 1 closes the column
                ' list with 5528 when a store is given, otherwise with 5549.
                If i < UBound(Cadena) - 1 Then
                    Cad = Cad & Campos(i) & Frases.Texto(227)
                Else
                    If tienda.Length > 0 Then
                        Cad = Cad & Campos(i) & Frases.Texto(5528)
                    Else
                        Cad = Cad & Campos(i) & Frases.Texto(5549)
                    End If
                End If
            End If
        Next i

        Dim CadCampos As String = ObtenerFormatoInsert(Tabla, Campos, Valores)

        If CadCampos.Length > 0 Then
            If tienda.Length > 0 Then
                ' The value list loses its last character and gets the store appended between the
                ' 5552 and 1772 texts. This matches the column list, which was closed with 5528
                ' under the same condition, so the two lists must change together.
                CadCampos = Mid(CadCampos, 1, Len(CadCampos) - 1)
                CadCampos = CadCampos & Frases.Texto(5552) & tienda & Frases.Texto(1772)
            End If
            sql = Frases.Texto(5559) & Tabla & Frases.Texto(2888) & Cad & Frases.Texto(5584) & CadCampos
            GrabacionBD(sql)
            ' The statement is logged after GrabacionBD whether or not it succeeded, because a
            ' failure only shows up as a returned 0.
            If Migracion Then
                Migracion_Insert(sql, tienda)
            End If
        End If
    End Sub

    ''' <summary>
    ''' condicion becomes the WHERE part. When GeneraIncidencia is set, DetalleModificacion names
    ''' the audited fields, and CodIncidencia, textolibreincidencia and codEmpleado_autor go into
    ''' the audit record.
    ''' </summary>
    Public Sub Update_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String,
                               ByVal tienda As String, ByVal Migracion As Boolean,
                               Optional ByVal condicion As String = "",
                               Optional GeneraIncidencia As Boolean = False, Optional CodIncidencia As String = "", Optional DetalleModificacion As String = "", Optional textolibreincidencia As String = "",
                               Optional codEmpleado_autor As Long = -1
                               )
        Dim i As Integer
        Dim sql As String
        Dim cad_campos_valores As String
        'UPDATE <Tabla> SET nombre de columna1 = valor 1, nombre de columna2 = valor 2...., nombre de columnaN = valor N WHERE [condición];
        Dim Cad As String = Frases.Texto(5519)

        ' Same splitting and merging of pieces as in Insert_BD_Local, with the same rule that the
        ' last piece is never read.
        Dim Cadena() As String = Split(Campos_Valores, Frases.Texto(5522))
        For i = 0 To UBound(Cadena) - 1
            If InStr(Cadena(i), Frases.Texto(5525)) Then
            Else
                Cadena(i - 1) = Cadena(i - 1) + Cadena(i)
                Cadena(i) = ""
            End If
        Next

        Dim Campos(UBound(Cadena)) As String
        Dim Valores(UBound(Cadena)) As String

        For i = 0 To UBound(Cadena) - 1
            If Cadena(i) <> "" Then
                Campos(i) = Split(Cadena(i), Frases.Texto(5525))(0)
                Valores(i) = Replace(Split(Cadena(i), Frases.Texto(5525))(1), Frases.Texto(5522), Frases.Texto(2888))

                If i < UBound(Cadena) - 1 Then
                    Cad = Cad & Campos(i) & Frases.Texto(227)
                Else
                    Cad = Cad & Campos(i) & Frases.Texto(5601)
                End If
            End If
        Next i

        If Me._esPostgres Then
            ' The _esPostgres branch uses plain name/value pairs and the bare table name. The
            ' other branch prefixes each name and wraps the table in the 5707 and 5738 texts.
            cad_campos_valores = ObtenerFormatoUpdate(Tabla, Campos, Valores)
            ' The store is appended as one more assignment, between the 5606 text and the 648
            ' text.
            If tienda.Length > 0 Then cad_campos_valores = cad_campos_valores & Frases.Texto(5606) & tienda & Frases.Texto(648)
            If condicion = "" Then
                sql = Frases.Texto(5627) & Tabla & Frases.Texto(5642) & cad_campos_valores
            Else
                sql = Frases.Texto(5627) & Tabla & Frases.Texto(5642) & cad_campos_valores & Frases.Texto(5653) & condicion
            End If
        Else
            cad_campos_valores = ObtenerFormatoUpdateTextoPlano(Tabla, Campos, Valores)
            If tienda.Length > 0 Then cad_campos_valores = cad_campos_valores & Frases.Texto(5668) & tienda & Frases.Texto(648)
            If condicion = "" Then
                Dim Tabla_Aux = Frases.Texto(5707) & Tabla & Frases.Texto(5738)
                sql = Frases.Texto(5627) & Tabla_Aux & Frases.Texto(5642) & cad_campos_valores
            Else
                Dim Tabla_Aux = Frases.Texto(5707) & Tabla & Frases.Texto(5738)
                sql = Frases.Texto(5627) & Tabla_Aux & Frases.Texto(5642) & cad_campos_valores
                ' A condition containing the 5765 text, checked case-insensitively, is split on
                ' it. Each part gets the 5776 prefix and the parts are rejoined with 5765. For
                ' example, P1<c>P2 becomes <5776>P1<c><5776>P2.
                If LCase(condicion).Contains(Frases.Texto(5765)) Then
                    Dim separadores() As String = New String() {Frases.Texto(5765)}
                    Dim listacondiciones() As String = condicion.Split(separadores, StringSplitOptions.None)
                    Dim wherecond As String = ""
                    For i = 0 To listacondiciones.Count - 1
                        If i = listacondiciones.Count - 1 Then
                            wherecond = wherecond & Frases.Texto(5776) & listacondiciones(i).ToString()
                        Else
                            wherecond = wherecond & Frases.Texto(5776) & listacondiciones(i).ToString() & Frases.Texto(5765)
                        End If
                    Next
                    sql = sql & Frases.Texto(5653) & wherecond
                Else
                    ' A single condition is attached with the 5795 text instead of the 5653 text
                    ' used in the other branches.
                    sql = sql & Frases.Texto(5795) & condicion
                End If
            End If
        End If
        ' Must run before GrabacionBD: SepararCamposAnterioresNuevos reads the row's current
        ' values, and after the write it would compare the new values with themselves and record
        ' nothing.
        If GeneraIncidencia Then
            GenerarIncidencia(Tabla, condicion, cad_campos_valores, DetalleModificacion, CodIncidencia, codEmpleado_autor, textolibreincidencia)
        End If
        ' The migration file receives the fully built statement, including the table wrapping and
        ' the rewritten condition.
        GrabacionBD(sql)
        If Migracion Then
            Migracion_Insert(sql, tienda)
        End If

    End Sub

    ''' <summary>
    ''' No incident record is written for deletes here; GenerarIncidencia has to be called
    ''' separately for that.
    ''' </summary>
    Public Sub Delete_BD_Local(ByVal Tabla As String, ByVal tienda As String, ByVal Migracion As Boolean,
                               Optional ByVal condicion As String = "")
        Dim sql As String
        'DELETE FROM <Tabla> [WHERE <condición>] --las [] indican que es opcional
        If condicion = "" Then
            sql = Frases.Texto(5828) & Tabla
        Else
            ' condicion is inserted exactly as given after the 5653 text.
            sql = Frases.Texto(5828) & Tabla & Frases.Texto(5653) & condicion
        End If
        Dim numregs As Integer = GrabacionBD(sql)
        If Migracion Then
            Migracion_Insert(sql, tienda)
        End If

    End Sub

    ''' <summary>
    ''' Returns the bracketed value list for an INSERT, formatted from the table's column types read
    ''' through the connection.
    ''' </summary>
    Private Function ObtenerFormatoInsert(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Dim i As Integer
        Dim Cad As String = ""
        Dim Cad2 As String = ""
        Dim ds As New DataSet()
        ' The query made from the 5853 text and the table name is filled into the DataSet table
        ' named by 5894; only its column types are used afterwards.
        Dim da As New OleDbDataAdapter(Frases.Texto(5853) & Tabla, Me._conexion)
        ds.Reset()
        Dim registros = da.Fill(ds, Frases.Texto(5894))

        ' The loop bound matches the caller's arrays, and blank or Nothing names are skipped.
        For i = 0 To UBound(Campos) - 1
            If Campos(i) <> "" Then
                If Not IsNothing(Valores(i)) Then
                    ' Occurrences of the 648 text inside a value are rewritten to the 5905 text
                    ' before the value may itself be wrapped in 648.
                    If Valores(i).Contains(Frases.Texto(648)) Then
                        Valores(i) = Valores(i).Replace(Frases.Texto(648), Frases.Texto(5905))
                    End If
                End If
                ' Compares the column's .NET type name. A field that is not a column of the table
                ' makes the lookup return Nothing, and reading DataType on it throws.
                Select Case ds.Tables(Frases.Texto(5894)).Columns(Campos(i)).DataType.ToString
                    Case Frases.Texto(5908)
                        Cad = Cad & Valores(i) & Frases.Texto(227)     'el valor llevará puntos en vez de comas si lo hay
                    Case Frases.Texto(5933)
                        Cad = Cad & Valores(i) & Frases.Texto(227)
                    Case Frases.Texto(5958)
                        Cad = Cad & Valores(i) & Frases.Texto(227)
                    Case Frases.Texto(5983)
                        Cad = Cad & Valores(i) & Frases.Texto(227)
                    ' When the culture separator equals the 6149 text, 6152 texts are removed and
                    ' then 6149 becomes 6152. For example, 1<6152>234<6149>5 becomes 1234<6152>5.
                    ' Otherwise only 6149 texts are removed.
                    Case Frases.Texto(6012)
                        Dim CadValor As String = Valores(i)
                        If Me._decimalSep = Frases.Texto(6149) Then
                            CadValor = CadValor.Replace(Frases.Texto(6152), "") 'puede que nos traiga puntos como separadores de mil
                            CadValor = CadValor.Replace(Frases.Texto(6149), Frases.Texto(6152)) 'si los hubiera haria su funcion y nos pone puntos en vez de comas
                        Else
                            CadValor = CadValor.Replace(Frases.Texto(6149), "") 'puede que nos traiga puntos como separadores de mil porque en los off no validan la cadena
                        End If
                        Cad = Cad & CadValor & Frases.Texto(227)
                    Case Frases.Texto(6039)
                        ' An empty value becomes 0 for this type. IIf evaluates both branches, but
                        ' both are plain reads here.
                        Cad = Cad & IIf(Valores(i).Length = 0, 0, Valores(i)) & Frases.Texto(227)
                    Case Frases.Texto(6068)
                        Cad = Cad & Frases.Texto(648) & Valores(i) & Frases.Texto(6155)
                    Case Frases.Texto(6099)
                        Cad = Cad & Frases.Texto(648) & Valores(i) & Frases.Texto(6155)
                    Case Frases.Texto(6122)
                        Cad = Cad & Frases.Texto(648) & Valores(i) & Frases.Texto(6155)
                    ' Types not listed are wrapped in the same way as the last three cases.
                    Case Else
                        Cad = Cad & Frases.Texto(648) & Valores(i) & Frases.Texto(6155)
                End Select
            End If
        Next i

        ' Drops the final two characters of the list before adding the same 5519 and 5549
        ' bracketing used for the column list. With no usable field, the length becomes negative
        ' and Mid throws.
        Cad = Mid(Cad, 1, Len(Cad) - 2)
        Cad = Frases.Texto(5519) & Cad & Frases.Texto(5549)
        Cad2 = Cad

        ObtenerFormatoInsert = Cad2

    End Function

    ''' <summary>
    ''' Produces name/value assignments with the same per-type rules as ObtenerFormatoInsert. It
    ''' adds no bracketing; Update_BD_Local appends the store and the condition.
    ''' </summary>
    Private Function ObtenerFormatoUpdate(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Dim i As Integer
        Dim Cad As String = ""
        Dim Cad2 As String = ""
        Dim ds As New DataSet()

        Dim da As New OleDbDataAdapter(Frases.Texto(5853) & Tabla, Me._conexion)
        ds.Reset()
        Dim registros = da.Fill(ds, Frases.Texto(5894))

        For i = 0 To UBound(Campos) - 1
            If Campos(i) <> "" Then
                If Not IsNothing(Valores(i)) Then
                    If Valores(i).Contains(Frases.Texto(648)) Then
                        Valores(i) = Valores(i).Replace(Frases.Texto(648), Frases.Texto(5905))
                    End If
                End If
                Select Case ds.Tables(Frases.Texto(5894)).Columns(Campos(i)).DataType.ToString
                    Case Frases.Texto(5908)
                        Cad = Cad & Campos(i) & Frases.Texto(5525) & Valores(i) & Frases.Texto(227)     'el valor llevará puntos en vez de comas si lo hay
                    Case Frases.Texto(5933)
                        Cad = Cad & Campos(i) & Frases.Texto(5525) & Valores(i) & Frases.Texto(227)
                    Case Frases.Texto(5958)
                        Cad = Cad & Campos(i) & Frases.Texto(5525) & Valores(i) & Frases.Texto(227)
                    Case Frases.Texto(5983)
                        Cad = Cad & Campos(i) & Frases.Texto(5525) & Valores(i) & Frases.Texto(227)
                    Case Frases.Texto(6012)
                        Dim CadValor As String = Valores(i)
                        If Me._decimalSep = Frases.Texto(6149) Then
                            CadValor = CadValor.Replace(Frases.Texto(6152), "") 'puede que nos traiga puntos como separadores de mil
                            CadValor = CadValor.Replace(Frases.Texto(6149), Frases.Texto(6152)) 'si los hubiera haria su funcion y nos pone puntos en vez de comas
                        Else
                            CadValor = CadValor.Replace(Frases.Texto(6149), "") 'puede que nos traiga puntos como separadores de mil porque en los off no validan la cadena
                        End If
                        Cad = Cad & Campos(i) & Frases.Texto(5525) & CadValor & Frases.Texto(227)
                    Case Frases.Texto(6039)
                        Cad = Cad & Campos(i) & Frases.Texto(5525) & IIf(Valores(i).Length = 0, 0, Valores(i)) & Frases.Texto(227)
                    Case Frases.Texto(6068)
                        ' Wrapped types use the 6162 text between name and value in place of the
                        ' plain 5525 marker.
                        Cad = Cad & Campos(i) & Frases.Texto(6162) & Valores(i) & Frases.Texto(6155)
                    Case Frases.Texto(6099)
                        Cad = Cad & Campos(i) & Frases.Texto(6162) & Valores(i) & Frases.Texto(6155)
                    Case Frases.Texto(6122)
                        Cad = Cad & Campos(i) & Frases.Texto(6162) & Valores(i) & Frases.Texto(6155)
                    Case Else
                        Cad = Cad & Campos(i) & Frases.Texto(6162) & Valores(i) & Frases.Texto(6155)
                End Select
            End If
        Next i

        Cad = Mid(Cad, 1, Len(Cad) - 2)
        Cad2 = Cad

        ObtenerFormatoUpdate = Cad2

    End Function

    ''' <summary>
    ''' Plain-text variant used for connections that are not _esPostgres. Names and values are
    ''' trimmed, and each name is prefixed with cuenta_campo_decimal and the 6152 text.
    ''' </summary>
    Private Function ObtenerFormatoUpdateTextoPlano(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Dim cuenta_campo_decimal As String = Frases.Texto(6167)

        Dim i As Integer
        Dim Cad As String = ""
        Dim Cad2 As String = ""
        Dim ds As New DataSet()

        Dim da As New OleDbDataAdapter(Frases.Texto(5853) & Tabla, Me._conexion)
        ds.Reset()
        Dim registros = da.Fill(ds, Frases.Texto(5894))

        For i = 0 To UBound(Campos) - 1
            If Campos(i) <> "" Then
                If Not IsNothing(Valores(i)) Then
                    If Valores(i).Contains(Frases.Texto(648)) Then
                        Valores(i) = Valores(i).Replace(Frases.Texto(648), Frases.Texto(5905))
                    End If
                End If
                ' The column is looked up by the trimmed name, so padded names still match here,
                ' unlike in the other two formatters.
                Select Case ds.Tables(Frases.Texto(5894)).Columns(Trim(Campos(i))).DataType.ToString
                    Case Frases.Texto(5908)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(5525) & Trim(Valores(i)) & Frases.Texto(227) 'el valor llevará puntos en vez de comas si lo hay
                    Case Frases.Texto(5933)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(5525) & Trim(Valores(i)) & Frases.Texto(227)
                    Case Frases.Texto(5958)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(5525) & Trim(Valores(i)) & Frases.Texto(227)
                    Case Frases.Texto(5983)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(5525) & Trim(Valores(i)) & Frases.Texto(227)
                    Case Frases.Texto(6012)
                        Dim CadValor As String = Trim(Valores(i))
                        If Me._decimalSep = Frases.Texto(6149) Then
                            CadValor = CadValor.Replace(Frases.Texto(6152), "") 'puede que nos traiga puntos como separadores de mil
                            CadValor = CadValor.Replace(Frases.Texto(6149), Frases.Texto(6152)) 'si los hubiera haria su funcion y nos pone puntos en vez de comas
                        Else
                            CadValor = CadValor.Replace(Frases.Texto(6149), "") 'puede que nos traiga puntos como separadores de mil porque en los off no validan la cadena
                        End If
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(5525) & CadValor & Frases.Texto(227)
                    Case Frases.Texto(6039)
                        ' Length is tested before trimming, so a value of only spaces is emitted
                        ' as an empty string rather than 0.
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(5525) & IIf(Valores(i).Length = 0, 0, Trim(Valores(i))) & Frases.Texto(227)
                    Case Frases.Texto(6068)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(6162) & Trim(Valores(i)) & Frases.Texto(6155)
                    Case Frases.Texto(6099)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(6162) & Trim(Valores(i)) & Frases.Texto(6155)
                    Case Frases.Texto(6122)
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(6162) & Trim(Valores(i)) & Frases.Texto(6155)
                    Case Else
                        Cad = Cad & cuenta_campo_decimal & Frases.Texto(6152) & Trim(Campos(i)) & Frases.Texto(6162) & Trim(Valores(i)) & Frases.Texto(6155)
                End Select
            End If
        Next i

        ' Same two-character cut as the other formatters, with the same exception when no field
        ' was formatted.
        Cad = Mid(Cad, 1, Len(Cad) - 2)
        Cad2 = Cad

        ObtenerFormatoUpdateTextoPlano = Cad2

    End Function

    ''' <summary>
    ''' Writes one incident record per call: a delete record when DetalleModificacion is empty,
    ''' otherwise an update record, but only if at least one audited field differs.
    ''' </summary>
    Public Sub GenerarIncidencia(ByVal Tabla As String, condicion As String, cadenaValores As String, DetalleModificacion As String, codigoIncidencia As String, codEmpleado_Autor As Long, Optional textolibreincidencia As String = "")

        'SOLO GENERA INCIDENCIAS DE DELETE (sin Detalle Modificacion) O UPDATE (con Detalle Modificacion)

        Dim Incidencia As String = ""

        Dim dato1_anterior As String = ""
        Dim dato1_nuevo As String = ""

        Dim dato2_anterior As String = ""
        Dim dato2_nuevo As String = ""

        Dim dato3_anterior As String = ""
        Dim dato3_nuevo As String = ""

        Dim campo1 As String = ""
        Dim campo2 As String = ""
        Dim campo3 As String = ""

        Incidencia = ""
        If DetalleModificacion = "" Then
            'delete

            Incidencia = Frases.Texto(6184) & Date.Now.ToShortDateString() & Frases.Texto(6616) & Date.Now.ToShortTimeString() & Frases.Texto(6155) & codigoIncidencia & Frases.Texto(5552) & Tabla & Frases.Texto(6616) & Replace(condicion, Frases.Texto(648), Frases.Texto(2980)) & Frases.Texto(6625) & textolibreincidencia & Frases.Texto(6692) & codEmpleado_Autor & Frases.Texto(5549) 'contienen los datos a insertar en la tabla incidencias
            Dim cmd As Integer = GrabacionBD(Incidencia)

        Else
            'sacamos los datos del detalle Modificación
            campo1 = Split(DetalleModificacion, Frases.Texto(5522))(0)
            campo2 = Split(DetalleModificacion, Frases.Texto(5522))(1)
            campo3 = Split(DetalleModificacion, Frases.Texto(5522))(2)

            'update: hay que encontrar los valores anteriores a la modificación y los nuevos valores
            If SepararCamposAnterioresNuevos(Tabla, condicion, cadenaValores, campo1, dato1_anterior, dato1_nuevo, campo2, dato2_anterior, dato2_nuevo, campo3, dato3_anterior, dato3_nuevo) Then
                Incidencia = Frases.Texto(6184) & Date.Now.ToShortDateString() & Frases.Texto(6616) & Date.Now.ToShortTimeString() & Frases.Texto(6155) & codigoIncidencia & Frases.Texto(5552) & Tabla & Frases.Texto(6616) & Replace(condicion, Frases.Texto(648), Frases.Texto(2980)) & Frases.Texto(6616) & campo1 & Frases.Texto(6697) & dato1_anterior & Frases.Texto(6697) & dato1_nuevo & Frases.Texto(6616) & campo2 & Frases.Texto(6697) & dato2_anterior & Frases.Texto(6697) & dato2_nuevo & Frases.Texto(6616) & campo3 & Frases.Texto(6697) & dato3_anterior & Frases.Texto(6697) & dato3_nuevo & Frases.Texto(6697) & textolibreincidencia & Frases.Texto(6692) & codEmpleado_Autor & Frases.Texto(5549) 'contienen los datos a insertar en la tabla incidencias
                GrabacionBD(Incidencia)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes a single record that carries the supplied old and new values together with a running
    ''' operation number.
    ''' </summary>
    Public Sub GuardarIncidenciaModificacionEliminacion(ByVal Tabla As String, condicion As String, dato1_anterior As String, dato1_nuevo As String, codigoIncidencia As String, codEmpleado_Autor As Long, Optional textolibreincidencia As String = "")
        'Solo para guardar los datos de clientes... 

        Dim Incidencia As String = ""

        Dim cadAnterior As String = ""
        Dim campos_anterior As String = ""
        Dim registro_anterior As String = ""

        Dim cadNuevo As String = ""
        Dim campos_nuevo As String = ""
        Dim registro_nuevo As String = ""

        Dim dato2_anterior As String = ""
        Dim dato2_nuevo As String = ""

        Dim camposModificados As String = ""

        Incidencia = ""

        'get numero operacion
        Dim cod_operacion As Long = getNumeroOperacionIncidencia(codigoIncidencia, condicion)
        Incidencia = Frases.Texto(6704) & Date.Now.ToShortDateString() & Frases.Texto(6616) & Date.Now.ToShortTimeString() & Frases.Texto(6155) & codigoIncidencia & Frases.Texto(5552) & Tabla & Frases.Texto(6616) & Replace(condicion, Frases.Texto(648), Frases.Texto(2980)) & Frases.Texto(6616) & cod_operacion & Frases.Texto(6697) & dato1_anterior & Frases.Texto(6697) & dato1_nuevo & Frases.Texto(7138) & textolibreincidencia & Frases.Texto(6692) & codEmpleado_Autor & Frases.Texto(5549) 'contienen los datos a insertar en la tabla incidencias
        GrabacionBD(Incidencia)

    End Sub

#Region "Incidencias"

    ''' <summary>
    ''' Returns one more than the value in the 2870 column of the first row found; with no row or a
    ''' DBNull value it returns 1. For example, a stored 4 gives 5.
    ''' </summary>
    Friend Function getNumeroOperacionIncidencia(codigoIncidencia As String, condicion_original As String) As Long
        Dim resultado As Long = 1
        Dim campos_fecha As String = Frases.Texto(7185)
        ' The code and the condition are placed into the query text unchanged.
        Dim cmdSelect_fecha As String = Frases.Texto(7198) & codigoIncidencia & Frases.Texto(7328) & condicion_original & Frases.Texto(648)
        Dim registro_fecha As DataTableReader = ConsultaBD_DataTableReader(cmdSelect_fecha)

        If registro_fecha.Read Then
            If Not (IsDBNull(registro_fecha(Frases.Texto(2870)))) Then
                resultado = registro_fecha(Frases.Texto(2870)) + 1
            End If
        End If

        getNumeroOperacionIncidencia = resultado

    End Function

    ''' <summary>
    ''' Reads the current values of up to three fields for the row matching condicion and compares
    ''' them with the new values in cadenaValores. Differences are returned through the ByRef pairs,
    ''' and the result is True when any field differs.
    ''' </summary>
    Private Function SepararCamposAnterioresNuevos(ByVal Tabla As String, condicion_original As String, cadenaValores As String,
                                              campo1 As String, ByRef dato1_anterior As String, ByRef dato1_nuevo As String,
                                              campo2 As String, ByRef dato2_anterior As String, ByRef dato2_nuevo As String,
                                              campo3 As String, ByRef dato3_anterior As String, ByRef dato3_nuevo As String) As Boolean

        Dim encontrado As Boolean = False

        ' The select list order fixes the positions 0, 1 and 2 that are read below.
        Dim cmdSelect As String = Frases.Texto(7359) & campo1
        If campo2 <> "" Then
            cmdSelect = cmdSelect & Frases.Texto(227) & campo2
        End If
        If campo3 <> "" Then
            cmdSelect = cmdSelect & Frases.Texto(227) & campo3
        End If
        cmdSelect = cmdSelect & Frases.Texto(7374) & Tabla & Frases.Texto(5653) & condicion_original
        Dim campos_anterior As String
        Dim registro As DataTableReader = ConsultaBD_DataTableReader(cmdSelect)
        ' Only the first returned row is compared. With no row, the outputs keep the values the
        ' caller passed in and the result is False.
        If registro.Read Then
            'hay que mirar los valores del detalle de modificacion

            '1er. dato
            campos_anterior = ObtenerValoresCamposFromCadenaValores(cadenaValores, campo1)
            ' Str throws for values it cannot convert. The error is suppressed and checked through
            ' Err.Number, which triggers the fallback comparison.
            On Error Resume Next : Err.Clear()
            If Trim(UCase(Str(registro(0)))) <> Trim(campos_anterior) Then
                dato1_anterior = UCase(Str(registro(0)))
                dato1_nuevo = campos_anterior
                encontrado = True
            End If
            If Err.Number <> 0 Then
                ' The fallback calls, late-bound, the Strings member named by the 7387 text on the
                ' stored value; its result is not upper-cased.
                If Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Frases.Texto(7387), New Object() {registro(0)}, Nothing, Nothing, Nothing))) <> Trim(campos_anterior) Then
                    dato1_anterior = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Frases.Texto(7387), New Object() {registro(0)}, Nothing, Nothing, Nothing))
                    dato1_nuevo = campos_anterior
                    encontrado = True
                End If
            End If
            ' Restores normal exception handling, so errors outside these comparisons propagate.
            On Error GoTo 0
            '2o. dato
            If campo2 <> "" Then
                campos_anterior = ObtenerValoresCamposFromCadenaValores(cadenaValores, campo2)
                On Error Resume Next : Err.Clear()
                If Trim(UCase(Str(registro(1)))) <> Trim(campos_anterior) Then
                    dato2_anterior = UCase(Str(registro(1)))
                    dato2_nuevo = campos_anterior
                    encontrado = True
                End If

                If Err.Number <> 0 Then
                    If Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Frases.Texto(7387), New Object() {registro(1)}, Nothing, Nothing, Nothing))) <> Trim(campos_anterior) Then
                        dato2_anterior = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Frases.Texto(7387), New Object() {registro(1)}, Nothing, Nothing, Nothing))
                        dato2_nuevo = campos_anterior
                        encontrado = True
                    End If
                End If
                On Error GoTo 0
            End If

            '3er. dato
            If campo3 <> "" Then
                campos_anterior = ObtenerValoresCamposFromCadenaValores(cadenaValores, campo3)
                On Error Resume Next : Err.Clear()
                If Trim(UCase(Str(registro(2)))) <> Trim(campos_anterior) Then
                    dato3_anterior = UCase(Str(registro(2)))
                    dato3_nuevo = campos_anterior
                    encontrado = True
                End If

                If Err.Number <> 0 Then
                    If Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Frases.Texto(7387), New Object() {registro(2)}, Nothing, Nothing, Nothing))) <> Trim(ObtenerValoresCamposFromCadenaValores(cadenaValores, campo3)) Then
                        dato3_anterior = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Frases.Texto(7387), New Object() {registro(2)}, Nothing, Nothing, Nothing))
                        dato3_nuevo = campos_anterior
                        encontrado = True
                    End If
                End If
                On Error GoTo 0
            End If

        End If
        ' Closes the in-memory reader; it holds no connection.
        registro.Close()

        ' Only old values get the 648 to 2980 replacement; new values already had their outer 648
        ' texts stripped by the helper.
        dato1_anterior = Replace(dato1_anterior, Frases.Texto(648), Frases.Texto(2980))
        dato2_anterior = Replace(dato2_anterior, Frases.Texto(648), Frases.Texto(2980))
        dato3_anterior = Replace(dato3_anterior, Frases.Texto(648), Frases.Texto(2980))

        SepararCamposAnterioresNuevos = encontrado

    End Function

    ''' <summary>
    ''' Finds the value for one field in a list of pieces split on the 6149 text. Each piece is read
    ''' as a name, the 5525 marker and a value.
    ''' </summary>
    Private Function ObtenerValoresCamposFromCadenaValores(cadAnterior As String, camposModificados As String) As String
        Dim valores() As String = Split(cadAnterior, Frases.Texto(6149))
        Dim i As Integer
        Dim encontrado As Boolean = False
        Dim resultado As String = ""
        i = 0
        ' Several pieces are searched in order until the first name match. A single piece is
        ' checked on its own at index 0.
        If UBound(valores) > 0 Then
            Do While i <= UBound(valores) And Not encontrado
                ' The stored name is trimmed and upper-cased, but camposModificados is only
                ' upper-cased, so a padded field name never matches.
                If Trim(UCase(Split(valores(i), Frases.Texto(5525))(0))) = UCase(camposModificados) Then
                    resultado = UCase(Split(valores(i), Frases.Texto(5525))(1))
                    resultado = Trim(resultado)
                    ' One leading and one trailing 648 text are stripped. For example, name<5525>
                    ' <648>abc<648> yields ABC.
                    If Left(resultado, 1) = Frases.Texto(648) Then resultado = Mid(resultado, 2)
                    If Right(resultado, 1) = Frases.Texto(648) Then resultado = Mid(resultado, 1, Len(resultado) - 1)
                    encontrado = True
                Else
                    i = i + 1
                End If
            Loop
        Else 'solo hay uno
            If Trim(UCase(Split(valores(i), Frases.Texto(5525))(0))) = UCase(camposModificados) Then
                resultado = UCase(Split(valores(i), Frases.Texto(5525))(1))
                resultado = Trim(resultado)
                If Left(resultado, 1) = Frases.Texto(648) Then resultado = Mid(resultado, 2)
                If Right(resultado, 1) = Frases.Texto(648) Then resultado = Mid(resultado, 1, Len(resultado) - 1)
            End If
        End If

        ' Returns an empty string when no piece matches.
        ObtenerValoresCamposFromCadenaValores = resultado
    End Function

    ''' <summary>
    ''' Removes every 2883 text from the statement and appends it as one line to a file in the
    ''' assembly's folder. StreamWriter in append mode creates the file if it is missing.
    ''' </summary>
    Private Sub Migracion_Insert(ByVal cmdinsert As String, ByVal UnidadOrigen As String)
        cmdinsert = Replace(cmdinsert, Frases.Texto(2883), "")
        Dim TipoPrograma As String = GetNombreBBDD(False)

        TipoPrograma = TipoPrograma
        Dim f = FreeFile()
        Dim Ruta_bat As String
        ' The file suffix depends on whether UnidadOrigen equals the 7398 text. The path is plain
        ' concatenation, with no separator added by this code.
        If UnidadOrigen = Frases.Texto(7398) Then Ruta_bat = TipoPrograma & Frases.Texto(7415) Else Ruta_bat = TipoPrograma & Frases.Texto(7448)
        Dim objStreamWriter As New System.IO.StreamWriter(Ruta_bat, True)

        '*** Escribimos las lineas en nuestro archivo
        objStreamWriter.WriteLine(cmdinsert)
        '*** Cerramos el archivo
        objStreamWriter.Close()

    End Sub

    ''' <summary>
    ''' Returns the upper-cased database file name cut at the first 6152 text. For connections
    ''' matching the constructor's two-text test, it uses the connection's Database property
    ''' instead.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(System.IO.Path.GetFileName(Me._conexion.DataSource), Frases.Texto(6152))(0)
        'EN CASO DE POSTGRES, EL NOMBRE DE LA BASE DE DATOS ESTA EN LA CADENA DE CONEXION
        If LCase(Me._conexion.ConnectionString).Contains(Frases.Texto(7465)) Or LCase(Me._conexion.ConnectionString).Contains(Frases.Texto(7474)) Then
            nombre = Me._conexion.Database
        End If
        obtenerNombreBD = UCase(nombre)
    End Function

    Private Function GetNombreBBDD(Optional ByVal incluir_servidor As Boolean = False) As String
        ' GetCallingAssembly resolves to the assembly of the method calling this one; here that is
        ' Migracion_Insert in this same class.
        Dim aux As String = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetCallingAssembly.Location)
        If incluir_servidor Then aux = aux + Frases.Texto(5340)

        GetNombreBBDD = aux
    End Function

#End Region

End Class
