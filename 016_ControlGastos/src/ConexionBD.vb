' Wraps one open OLE DB connection to a Jet or ACE database file and turns "campo=valor" text into
' SQL that runs on it. A connection is opened either from a keyword the user types or from a
' program type resolved under the startup folder; both return Nothing when opening fails. Every
' query and write first rewrites some MySQL-style function names into Access syntax when the
' provider is Jet or ACE, and swallows execution errors, returning Nothing, an empty table or 0.
' Insert and Update split the pairs, look up each column's type in the target table, quote each
' value by that type, run the statement through GrabacionBD and can append it to a text log.
' Update can first write an Incidencias row by comparing the stored values with the new ones.
Imports System.Data.OleDb

Partial Public Class ConexionBD
    ''' <summary>
    ''' The single connection used by every query, write and schema lookup in this class, and read
    ''' by obtenerNombreBD; it is set only by the constructor.
    ''' </summary>
    Property _conexion As OleDbConnection
    ''' <summary>
    ''' Decimal separator of the thread culture at construction time, used by the Decimal branches
    ''' to decide which character marks thousands and which marks decimals.
    ''' </summary>
    Private SeparadorDecimales As String
    ''' <summary>
    ''' True when the connection string names the Jet or ACE provider; it turns on the dialect
    ''' rewriting before every command and selects the Access branch in Update_BD_Local.
    ''' </summary>
    Private esAccess As Boolean = False
    Public Sub New(ByVal Conexion As OleDbConnection)
        _conexion = Conexion
        ' Read once, so a culture change on the thread after construction is not seen by this
        ' instance.
        SeparadorDecimales = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Both opening functions below build only Jet or ACE strings, so instances they return
        ' always have esAccess True; it is False only for an instance built directly over a
        ' connection with some other provider.
        If LCase(Conexion.ConnectionString).Contains("provider=microsoft.jet.oledb") Or LCase(Conexion.ConnectionString).Contains("provider=microsoft.ace.oledb") Then
            esAccess = True
        End If
    End Sub
    ''' <summary>
    ''' Asks the user for a keyword through InputBox and maps it to a data source name; the name is
    ''' used as given, so a relative name resolves against the process's current directory. An empty
    ''' answer or Cancel gives an empty string, and then the function returns Nothing without trying
    ''' to open anything.
    ''' </summary>
    Public Shared Function AbrirConexion() As ConexionBD
        Dim bEsAccess As Boolean = False
        Dim tipoPrograma As String = ""
        Dim tipoConexion As String = InputBox("Escriba el tipo de programa al que quiere acceder:", "Apertura conexión", "")
        Dim sConexion As String = ""
        Dim lnGrabados As Long = -1
        ' Several keywords lead to the same data source, e.g. "telefono" or "Televenta" both open
        ' "PruebaCA" with Jet 4.0. Only "prueba_act" also switches the provider to ACE 12.0.
        Select Case Trim(tipoConexion)
            Case "prueba_act"
                tipoPrograma = "PruebaCA"
                bEsAccess = True
            Case "PruebaCA"
                tipoPrograma = "PruebaCA"
            Case "Prueba_act_enVReal"
                tipoPrograma = "PruebaCA"
            Case "prueba"
                tipoPrograma = "PruebaCA"
            Case "classiclocal"
                tipoPrograma = "PruebaCA"
            Case "televenta_vconPVP"
                tipoPrograma = "PruebaCA"
            Case "ClassicLocalCA"
                tipoPrograma = "PruebaCA"
            Case "telefono"
                tipoPrograma = "PruebaCA"
            Case "Televenta"
                tipoPrograma = "PruebaCA"
            Case "controlgastos"
                tipoPrograma = "ControlGastos"
            Case "presenta"
                tipoPrograma = "PreSenta"
            Case "replicar"
                tipoPrograma = "Replicar"
            Case "instalador"
                tipoPrograma = "Instalador"
            ' Any other text becomes the data source itself, untrimmed, so a typed file path is
            ' opened directly.
            Case Else
                tipoPrograma = tipoConexion
        End Select
        If tipoPrograma.Length > 0 Then
            sConexion = "provider=Microsoft.Jet.OLEDB.4.0;data source=" & tipoPrograma & ";Persist Security Info=False"
            If bEsAccess Then
                sConexion = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & tipoPrograma & ";Persist Security Info=False"
            End If
            ' The connection is opened here and its ownership passes to the new ConexionBD; on any
            ' failure the exception is discarded and the caller receives Nothing, so every caller
            ' must test the result.
            Dim conexIni As New System.Data.OleDb.OleDbConnection(sConexion)
            Try
                conexIni.Open()
                Return New ConexionBD(conexIni)
            Catch ex As Exception
                'no hay nada que hacer
            End Try
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds the path as StartupPath &amp; "\datos" &amp; tipoPrograma with no separator after
    ''' "datos", so "\gastos.mdb" resolves to a gastos.mdb inside a datos folder next to the
    ''' executable. tipoPrograma must not be Nothing, since its Length is read outside the Try.
    ''' </summary>
    Public Shared Function AbrirConexionXTipoPrograma(ByVal tipoPrograma As String) As ConexionBD
        Dim sConexion As String = ""
        Dim lnGrabados As Long = -1
        If tipoPrograma.Length > 0 Then
            sConexion = "provider=Microsoft.Jet.OLEDB.4.0;data source=" & Application.StartupPath & "\datos" & tipoPrograma & ";Persist Security Info=False"
            Dim conexIni As New System.Data.OleDb.OleDbConnection(sConexion)
            Try
                conexIni.Open()
                Return New ConexionBD(conexIni)
            Catch ex As Exception
                'no hay nada que hacer
            End Try
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a live reader on _conexion that the caller owns and should close. Any exception
    ''' during execution is swallowed and Nothing is returned, so a failed query looks the same as a
    ''' missing result.
    ''' </summary>
    Public Function ConsultaBD(ByVal consulta As String) As System.Data.OleDb.OleDbDataReader
        Dim dataRead As System.Data.OleDb.OleDbDataReader
        dataRead = Nothing
        If esAccess Then
            consulta = consulta.Replace("DATE_FORMAT", "FORMAT")
            consulta = consulta.Replace("%d/%m/%Y", "dd/mm/yyyy")
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIFNULL\b", "ISNULL", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIIF([iI][fF]*)\b", "SWITCH", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        Dim commandBD As New System.Data.OleDb.OleDbCommand()

        Try

            commandBD = New System.Data.OleDb.OleDbCommand(consulta, _conexion)
            dataRead = commandBD.ExecuteReader()

        Catch ex As System.Data.OleDb.OleDbException
        Catch ex As System.Exception
        End Try
        ' The command is disposed on both the success and failure paths; the reader already
        ' returned by ExecuteReader is left for the caller.
        If Not IsNothing(commandBD) Then
            commandBD.Dispose()
        End If

        Return dataRead
    End Function
    ''' <summary>
    ''' Fills a disconnected DataTable and returns a DataTableReader over it, so the caller can read
    ''' rows without holding a command on the connection. An OleDbException shows the rewritten
    ''' query, the exception text and its error code in a message box only when esAccess is set;
    ''' every other failure is silent. Both cases return Nothing.
    ''' </summary>
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As System.Data.DataTableReader
        Dim consultaDataSet As System.Data.DataSet
        Dim recordes As Integer
        Dim dataReadTable As System.Data.DataTableReader
        dataReadTable = Nothing
        If esAccess Then
            consulta = consulta.Replace("DATE_FORMAT", "FORMAT")
            consulta = consulta.Replace("%d/%m/%Y", "dd/mm/yyyy")
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIFNULL\b", "ISNULL", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIIF([iI][fF]*)\b", "SWITCH", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        Try
            ' DbDataAdapter.Fill opens a closed connection and closes it again afterwards, and
            ' leaves an already open one open.
            Dim miAdaptadorDeDatos As New System.Data.OleDb.OleDbDataAdapter(consulta, _conexion)
            Dim dtt As New System.Data.DataTable()
            recordes = miAdaptadorDeDatos.Fill(dtt)
            dataReadTable = dtt.CreateDataReader()

        Catch ex As System.Data.OleDb.OleDbException
            If esAccess Then
                MsgBox("No se ha podido ejecutar la instrucción: " & consulta & vbNewLine & ex.ToString & vbNewLine & ex.ErrorCode, MsgBoxStyle.Information, "Error de consulta.")
            End If
        Catch ex As System.Exception
        End Try
        Return dataReadTable
    End Function
    ''' <summary>
    ''' Because dt is created before Fill runs, a failing query returns an empty table rather than
    ''' Nothing; Nothing comes back only if building the adapter itself throws.
    ''' </summary>
    Public Function ConsultaBD_DataTable(ByVal consulta As String) As System.Data.DataTable
        Dim registros As Integer
        Dim dt As System.Data.DataTable
        dt = Nothing
        If esAccess Then
            consulta = consulta.Replace("DATE_FORMAT", "FORMAT")
            consulta = consulta.Replace("%d/%m/%Y", "dd/mm/yyyy")
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIFNULL\b", "ISNULL", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIIF([iI][fF]*)\b", "SWITCH", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        Try
            Dim miAdaptadorDeDatos As New System.Data.OleDb.OleDbDataAdapter(consulta, _conexion)
            dt = New System.Data.DataTable()
            registros = miAdaptadorDeDatos.Fill(dt)
        Catch ex As System.Data.OleDb.OleDbException
        Catch ex As System.Exception
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Runs a non-query and returns the affected-row count from ExecuteNonQuery. Any exception
    ''' yields 0, so callers cannot tell a failed statement from one that matched no rows. Every
    ''' write in this class goes through here.
    ''' </summary>
    Public Function GrabacionBD(ByVal consulta As String) As Integer
        Dim numRecords As Integer = 0
        If esAccess Then
            consulta = consulta.Replace("DATE_FORMAT", "FORMAT")
            consulta = consulta.Replace("%d/%m/%Y", "dd/mm/yyyy")
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIFNULL\b", "ISNULL", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "\bIIF([iI][fF]*)\b", "SWITCH", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        Dim commandBD As New System.Data.OleDb.OleDbCommand
        Try
            commandBD = New System.Data.OleDb.OleDbCommand(consulta, _conexion)
            numRecords = commandBD.ExecuteNonQuery()
        Catch ex As System.Data.OleDb.OleDbException
        Catch ex As System.Exception
        End Try
        If Not IsNothing(commandBD) Then
            commandBD.Dispose()
        End If
        Return numRecords
    End Function
    ''' <summary>
    ''' Expects pairs such as "Concepto='Luz',Importe=12" and builds an INSERT whose value literals
    ''' are shaped by the column types of Tabla. When tienda is given, a NumTienda column and its
    ''' quoted value are appended. condicion is accepted but not read.
    ''' </summary>
    Public Sub Insert_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, Optional ByVal tienda As String = "", Optional Migracion As Boolean = False, Optional ByVal condicion As String = "")
        Dim Pos As Integer
        Dim Campos As String = "("
        Dim campos_separados() As String
        Dim Separados_sin_blancos() As String
        Dim Separador() As String
        Dim Valores As String
        Dim cadenaSQL As String
        Dim tmp As String
        Dim tabla_sin_dbs As String
        ' A complete INSERT statement is executed as it is; tienda and Migracion are not applied
        ' on this path.
        If Campos_Valores.TrimStart().StartsWith("INSERT INTO ", StringComparison.OrdinalIgnoreCase) Then GrabacionBD(Campos_Valores) : Exit Sub ' quien pasa la sentencia entera
        ' Trailing commas and semicolons are trimmed, then one comma is appended so the array
        ' always ends with an empty slot that the loops below skip by stopping at UBound-1. The
        ' regex splits on every comma, and on a semicolon only when a "name=" follows it. Example:
        ' "Nombre='Ana, Luis',Edad=3" gives "Nombre='Ana", " Luis'", "Edad=3" and "".
        campos_separados = Text.RegularExpressions.Regex.Split(RTrim(Campos_Valores).TrimEnd(","c, ";"c) & ",", ",|;(?=\s*\w+\s*=)") ' pares separados por comas, o por punto y coma (038)
        Dim poscampa As Integer
        ' A fragment with no "=" is joined to the previous slot and blanked, so "Nombre='Ana" and
        ' " Luis'" become "Nombre='Ana Luis'" and the separating comma is not put back. Because of
        ' the poscampa-1 index, the first fragment must contain "=".
        For poscampa = 0 To UBound(campos_separados) - 1
            If InStr(campos_separados(poscampa), "=") = 0 Then
                campos_separados(poscampa - 1) = campos_separados(poscampa - 1) & campos_separados(poscampa)
                campos_separados(poscampa) = ""
            End If
        Next
        ' The name and value arrays have the same size as the split array, so their indexes line
        ' up. Blanked slots stay Nothing, which VB string comparison treats as equal to "", so the
        ' builders skip them.
        ReDim Separados_sin_blancos(UBound(campos_separados))
        ReDim Separador(UBound(campos_separados))
        For poscampa = 0 To UBound(campos_separados) - 1
            If campos_separados(poscampa) <> "" Then
                Separados_sin_blancos(poscampa) = Split(campos_separados(poscampa), "=")(0)
                ' The value is taken between the first and second "=", trimmed, and loses a pair
                ' of enclosing single quotes only when it has both. Any comma in it is then turned
                ' into a dot.
                Separador(poscampa) = Replace(Text.RegularExpressions.Regex.Replace(Trim(Split(campos_separados(poscampa), "=")(1)), "^'([\s\S]*)'$", "$1"), ",", ".", 1)
                ' Only an unquoted NULL, in any case, becomes Nothing and is written as SQL NULL;
                ' a quoted 'NULL' stays the string NULL.
                If UCase(Trim(Split(campos_separados(poscampa), "=")(1))) = "NULL" Then Separador(poscampa) = Nothing ' campo=Null, sin comillas: el valor nulo
                ' The slot just before the trailing empty one closes the column list with ")",
                ' adding ", NumTienda" when a tienda is given.
                If poscampa < UBound(campos_separados) - 1 Then
                    Campos = Campos & Separados_sin_blancos(poscampa) & ","
                Else
                    If tienda.Length > 0 Then
                        Campos = Campos & Separados_sin_blancos(poscampa) & ", NumTienda)"
                    Else
                        Campos = Campos & Separados_sin_blancos(poscampa) & ")"
                    End If
                End If
            End If
        Next poscampa
        ' Returns "(v1,v2,...)" with each literal quoted or left bare by its column type.
        cadenaSQL = seleccionEnTablaDataset(Tabla, Separados_sin_blancos, Separador)
        If cadenaSQL.Length > 0 Then
            If tienda.Length > 0 Then
                ' Drops the closing parenthesis so the tienda value can be appended inside the
                ' list. Example: "('Luz',12)" with tienda "03" becomes "('Luz',12, '03')", and if
                ' Importe is an Int32 column the statement is "INSERT INTO Gastos
                ' (Concepto,Importe, NumTienda) VALUES('Luz',12, '03')".
                cadenaSQL = Mid(cadenaSQL, 1, Len(cadenaSQL) - 1)
                cadenaSQL = cadenaSQL & ", '" & tienda & "')"
            End If
            Valores = "INSERT INTO " & Tabla & " " & Campos & " VALUES" & cadenaSQL
            Dim Grabados = GrabacionBD(Valores)
            ' The log line is written after execution, whatever the number of rows affected.
            If Migracion Then Migra_Instrucciones(Valores, tienda)
        End If
    End Sub
    ''' <summary>
    ''' Same pair syntax as Insert_BD_Local. With Jet or ACE, condicion becomes the WHERE clause and
    ''' tienda is ANDed into it. GeneraIncidencia makes it record an Incidencias row before the
    ''' update runs.
    ''' </summary>
    Public Sub Update_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, Optional ByVal tienda As String = "", Optional Migracion As Boolean = False, Optional ByVal condicion As String = "", Optional GeneraIncidencia As Boolean = False, Optional CodIncidencia As String = "", Optional DetalleModificacion As String = "", Optional ByVal textolibreincidencia As String = "", Optional ByVal codEmpleado_autor As Long = -1)
        Dim Pos As Integer
        Dim Campos As String = "("
        Dim Campos_update() As String
        ' A leading "UPDATE tabla SET " is removed so a full statement is reduced to its pair
        ' list.
        Campos_Valores = Text.RegularExpressions.Regex.Replace(Campos_Valores, "^\s*UPDATE\s+\S+\s+SET\s+", "", Text.RegularExpressions.RegexOptions.IgnoreCase) ' quien pasa la sentencia entera
        ' A DELETE statement passed here runs as it is and is logged when Migracion is set; no
        ' pair parsing happens.
        If Text.RegularExpressions.Regex.IsMatch(Campos_Valores, "^\s*DELETE\s", Text.RegularExpressions.RegexOptions.IgnoreCase) Then ' quien pasa un borrado entero
            GrabacionBD(Campos_Valores)
            If Migracion Then Migra_Instrucciones(Campos_Valores, tienda)
            Exit Sub
        End If
        Dim Separados_sin_blancos() As String
        Dim Separador() As String
        Dim Valores As String
        Dim cadenaSQL As String
        Dim tmp As String
        Dim tabla_sin_dbs As String
        Campos_update = Text.RegularExpressions.Regex.Split(RTrim(Campos_Valores).TrimEnd(","c, ";"c) & ",", ",|;(?=\s*\w+\s*=)") ' pares separados por comas, o por punto y coma (038)
        ' Same rejoining of comma fragments as in Insert_BD_Local, with the same rule that the
        ' first fragment must contain "=".
        For Pos = 0 To UBound(Campos_update) - 1
            If InStr(Campos_update(Pos), "=") = 0 Then
                Campos_update(Pos - 1) = Campos_update(Pos - 1) & Campos_update(Pos)
                Campos_update(Pos) = ""
            End If
        Next
        ReDim Separados_sin_blancos(UBound(Campos_update))
        ReDim Separador(UBound(Campos_update))
        For Pos = 0 To UBound(Campos_update) - 1
            If Campos_update(Pos) <> "" Then
                Separados_sin_blancos(Pos) = Split(Campos_update(Pos), "=")(0)
                Separador(Pos) = Replace(Text.RegularExpressions.Regex.Replace(Trim(Split(Campos_update(Pos), "=")(1)), "^'([\s\S]*)'$", "$1"), ",", ".", 1)
                If UCase(Trim(Split(Campos_update(Pos), "=")(1))) = "NULL" Then Separador(Pos) = Nothing ' campo=Null, sin comillas: el valor nulo
                If Pos < UBound(Campos_update) - 1 Then
                    Campos = Campos & Separados_sin_blancos(Pos) & ","
                Else
                    Campos = Campos & Separados_sin_blancos(Pos) & ")"
                End If
            End If
        Next Pos
        ' Example: pairs "Importe=12", condicion "Id=5" and tienda "03" give "UPDATE Gastos SET
        ' Importe=12 WHERE Id=5 AND NumTienda = '03'", assuming Importe is numeric.
        If esAccess Then
            cadenaSQL = actualizaEnTablaDataset(Tabla, Separados_sin_blancos, Separador)
            If tienda.Length > 0 Then condicion = IIf(condicion = "", "", condicion & " AND ") & "NumTienda = '" & tienda & "'"
            If condicion = "" Then
                Valores = "UPDATE " & Tabla & " SET " & cadenaSQL
            Else
                Valores = "UPDATE " & Tabla & " SET " & cadenaSQL & " WHERE " + condicion
            End If
        Else
            cadenaSQL = actualiza_TabCamposSep(Tabla, Separados_sin_blancos, Separador)
            If tienda.Length > 0 Then cadenaSQL = cadenaSQL & " AND NumTienda = '" & tienda & "'"
            If condicion = "" Then
                Dim tablaUpdate As String = "`" & Tabla & "`"
                Valores = "UPDATE " & tablaUpdate & " SET " & cadenaSQL
            Else
                Dim tablaUpdate As String = "`" & Tabla & "`"
                Valores = "UPDATE " & tablaUpdate & " SET " & cadenaSQL
                If LCase(condicion).Contains("_ORDER_") Then
                    Dim separadores() As String = {"_ORDER_"}
                    Dim separaCondiciones = condicion.Split(separadores, StringSplitOptions.None)
                    Dim Sql As String = ""
                    For Pos = 0 To separaCondiciones.Count - 1
                        If Pos = separaCondiciones.Count - 1 Then
                            Sql &= "`" & separaCondiciones(Pos).ToString
                        Else
                            Sql &= "`" & separaCondiciones(Pos).ToString & "_ORDER_"
                        End If
                    Next
                    Valores &= " WHERE " & Sql
                Else
                    Valores &= " ORDER BY " + condicion
                End If
            End If
        End If
        ' Called before GrabacionBD, so the helper reads the stored values while they still hold
        ' their old state.
        If GeneraIncidencia Then GenerarIncidencia(Tabla, condicion, cadenaSQL, DetalleModificacion, CodIncidencia, codEmpleado_autor, textolibreincidencia)
        Dim Grabados = GrabacionBD(Valores)
        If Migracion Then Migra_Instrucciones(Valores, tienda)
    End Sub
    ''' <summary>
    ''' A leading WHERE in condicion is removed, so "WHERE Id=3" and "Id=3" both give "DELETE FROM
    ''' Gastos WHERE Id=3". An empty condicion deletes every row of the table. tienda only chooses
    ''' the log file and is not added to the filter.
    ''' </summary>
    Public Sub Delete_BD_Local(ByVal Tabla As String, ByVal tienda As String, Migracion As Boolean, Optional ByVal condicion As String = "")
        Dim SQL As String
        condicion = Text.RegularExpressions.Regex.Replace(condicion, "^\s*WHERE\s+", "", Text.RegularExpressions.RegexOptions.IgnoreCase) ' quien pasa la condición con su Where
        If condicion = "" Then
            SQL = "DELETE FROM " & Tabla
        Else
            SQL = "DELETE FROM " & Tabla & " WHERE " + condicion
        End If
        Dim Borrados = GrabacionBD(SQL)
        If Migracion Then Migra_Instrucciones(SQL, tienda)
    End Sub
    ''' <summary>
    ''' Loads Tabla with SELECT * to learn each column's DataType, then renders each value as a
    ''' literal for that type. Fill reads all rows of the table as well, so its cost grows with the
    ''' table. A name that matches no column makes Columns() return Nothing, and the DataType access
    ''' then throws to the caller.
    ''' </summary>
    Private Function seleccionEnTablaDataset(ByVal cadenatabla As String, ByVal campos() As String, ByVal valores() As String) As String
        Dim Pos As Integer
        Dim cadenaSQL As String
        Dim Seleccion_Campos As String
        Dim tmp As String
        Dim SQLCamposFecha As String
        Dim separador As String
        Dim tabla_sin_dbs As String
        seleccionEnTablaDataset = ""
        cadenaSQL = ""
        tmp = ""
        Dim objDataSet As New System.Data.DataSet()
        Dim objDataAdapt As New OleDbDataAdapter("SELECT * FROM " & cadenatabla, _conexion)
        objDataSet.Reset()
        objDataAdapt.Fill(objDataSet, "Tabla")
        For Pos = 0 To UBound(campos) - 1
            If campos(Pos) <> "" Then
                If valores(Pos) IsNot Nothing Then
                    ' Every slash becomes a hyphen before quoting, so a value typed as 10/5 is
                    ' written as '10-5'.
                    If valores(Pos).Contains("/") Then valores(Pos) = valores(Pos).Replace("/", "-")
                End If
                Dim nombreColum = objDataSet.Tables("Tabla").Columns(Trim(campos(Pos))).DataType.ToString
                ' A Nothing value overrides the column type and is written as the bare NULL
                ' keyword.
                If valores(Pos) Is Nothing Then nombreColum = "NULL"
                Select Case nombreColum
                    Case "NULL"
                        cadenaSQL = cadenaSQL & "NULL, "
                    Case "System.Int32"
                        cadenaSQL = cadenaSQL & valores(Pos) & ", "
                    Case "System.Int64"
                        cadenaSQL = cadenaSQL & valores(Pos) & ", "
                    Case "System.Int16"
                        cadenaSQL = cadenaSQL & valores(Pos) & ", "
                    Case "System.Boolean"
                        cadenaSQL = cadenaSQL & valores(Pos) & ", "
                    ' With a "," culture, dots are dropped as thousands marks and the comma
                    ' becomes the decimal point, so "1.234,5" becomes 1234.5; otherwise commas are
                    ' dropped, so "1,234.5" becomes 1234.5.
                    Case "System.Decimal"
                        Dim aggValor As String = valores(Pos)
                        If SeparadorDecimales = "," Then
                            aggValor = aggValor.Replace(".", "")
                            aggValor = aggValor.Replace(",", ".")
                        Else
                            aggValor = aggValor.Replace(",", "")
                        End If
                        cadenaSQL = cadenaSQL & aggValor & ", "
                    Case "System.Single"
                        ' An empty Single value is written as 0.
                        cadenaSQL = cadenaSQL & IIf(valores(Pos).Length = 0, 0, valores(Pos)) & ", "
                    ' Quoted types end with "," and numeric types with ", "; the trim below
                    ' handles both because it right-trims first.
                    Case "System.String"
                        cadenaSQL = cadenaSQL & "'" & valores(Pos) & "',"
                    Case "System.DateTime"
                        cadenaSQL = cadenaSQL & "'" & valores(Pos) & "',"
                    Case "System.Byte"
                        cadenaSQL = cadenaSQL & "'" & valores(Pos) & "',"
                    Case Else
                        cadenaSQL = cadenaSQL & "'" & valores(Pos) & "',"
                End Select
            End If
        Next Pos

        ' RTrim removes the trailing space, and the length minus one drops the last comma:
        ' "'Luz',12, " becomes "'Luz',12". With no pair processed the length is -1, and Mid
        ' throws, so at least one pair is required.
        tmp = Mid(cadenaSQL, 1, Len(RTrim(cadenaSQL)) - 1)

        cadenaSQL = "(" & tmp & ")"
        seleccionEnTablaDataset = cadenaSQL

    End Function
    ''' <summary>
    ''' Builds the SET text for the non-Access branch. Each pair is written as "SET ." followed by
    ''' the trimmed name, "=", the value quoted by column type as in the other builders, and a
    ''' comma. The last two characters are then cut off. A Nothing value gets no NULL case here.
    ''' </summary>
    Private Function actualiza_TabCamposSep(ByVal cadenatabla As String, ByVal campos() As String, ByVal valores() As String) As String
        Dim cadenaSQL As String = "SET "
        Dim Pos As Integer
        Dim cadena As String = ""
        Dim SQLCamposFecha As String
        Dim separador As String
        Dim Datos_txt As String
        Dim datos_num As String
        Dim tabla_sin_dbs As String
        Dim objDataSet As New System.Data.DataSet()
        Dim objDataAdapt As New OleDbDataAdapter("SELECT * FROM " & cadenatabla, _conexion)
        objDataSet.Reset()
        Dim adaptadorFichero = objDataAdapt.Fill(objDataSet, "Tabla")
        For Pos = 0 To UBound(campos) - 1
            If campos(Pos) <> "" Then
                If valores(Pos) IsNot Nothing Then
                    If valores(Pos).Contains("/") Then valores(Pos) = valores(Pos).Replace("/", "-")
                End If
                Dim nombreColum = objDataSet.Tables("Tabla").Columns(Trim(campos(Pos))).DataType.ToString
                Select Case nombreColum
                    Case "System.Int32"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "=" & Trim(valores(Pos)) & ","
                    Case "System.Int64"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "=" & Trim(valores(Pos)) & ","
                    Case "System.Int16"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "=" & Trim(valores(Pos)) & ","
                    Case "System.Boolean"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "=" & Trim(valores(Pos)) & ","
                    Case "System.Decimal"
                        Dim aggValor = Trim(valores(Pos))
                        If SeparadorDecimales = "," Then
                            aggValor = aggValor.Replace(".", "")
                            aggValor = aggValor.Replace(",", ".")
                        Else
                            aggValor = aggValor.Replace(",", "")
                        End If
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "=" & aggValor & ","
                    Case "System.Single"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "=" & IIf(valores(Pos).Length = 0, 0, Trim(valores(Pos))) & ","
                    Case "System.String"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "='" & Trim(valores(Pos)) & "',"
                    Case "System.DateTime"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "='" & Trim(valores(Pos)) & "',"
                    Case "System.Byte"
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "='" & Trim(valores(Pos)) & "',"
                    Case Else
                        cadena = cadena & cadenaSQL & "." & Trim(campos(Pos)) & "='" & Trim(valores(Pos)) & "',"
                End Select
            End If
        Next Pos
        cadena = Mid(cadena, 1, Len(cadena) - 2)
        actualiza_TabCamposSep = cadena
    End Function
    ''' <summary>
    ''' Builds "name=value,name=value" for the Jet or ACE UPDATE. Names are written as they came
    ''' from the split, with any surrounding spaces, and are trimmed only for the column lookup.
    ''' Example: "Importe=12, Concepto='Luz'" gives "Importe=12, Concepto='Luz'" when Importe is
    ''' numeric and Concepto is text.
    ''' </summary>
    Private Function actualizaEnTablaDataset(ByVal cadenatabla As String, ByVal campos() As String, ByVal valores() As String) As String
        Dim Pos As Integer
        Dim cadenaSQL As String = ""
        Dim cadena As String = ""
        Dim SQLCamposFecha As String
        Dim separador As String
        Dim Datos_txt As String
        Dim datos_num As String
        Dim tabla_sin_dbs As String
        Dim objDataSet As New System.Data.DataSet()
        Dim objDataAdapt As New OleDbDataAdapter("SELECT * FROM " & cadenatabla, _conexion)
        objDataSet.Reset()
        Dim adaptadorFichero = objDataAdapt.Fill(objDataSet, "Tabla")
        For Pos = 0 To UBound(campos) - 1
            If campos(Pos) <> "" Then
                If valores(Pos) IsNot Nothing Then
                    If valores(Pos).Contains("/") Then valores(Pos) = valores(Pos).Replace("/", "-")
                End If
                Dim nombreColum = objDataSet.Tables("Tabla").Columns(Trim(campos(Pos))).DataType.ToString
                If valores(Pos) Is Nothing Then nombreColum = "NULL"
                Select Case nombreColum
                    Case "NULL"
                        cadena = cadena & campos(Pos) & "=NULL,"
                    Case "System.Int32"
                        cadena = cadena & campos(Pos) & "=" & valores(Pos) & ","
                    Case "System.Int64"
                        cadena = cadena & campos(Pos) & "=" & valores(Pos) & ","
                    Case "System.Int16"
                        cadena = cadena & campos(Pos) & "=" & valores(Pos) & ","
                    Case "System.Boolean"
                        cadena = cadena & campos(Pos) & "=" & valores(Pos) & ","
                    Case "System.Decimal"
                        Dim aggValor As String = valores(Pos)
                        If SeparadorDecimales = "," Then
                            aggValor = aggValor.Replace(".", "")
                            aggValor = aggValor.Replace(",", ".")
                        Else
                            aggValor = aggValor.Replace(",", "")
                        End If
                        cadena = cadena & campos(Pos) & "=" & aggValor & ","
                    Case "System.Single"
                        cadena = cadena & campos(Pos) & "=" & IIf(valores(Pos).Length = 0, 0, valores(Pos)) & ","
                    Case "System.String"
                        cadena = cadena & campos(Pos) & "='" & valores(Pos) & "',"
                    Case "System.DateTime"
                        cadena = cadena & campos(Pos) & "='" & valores(Pos) & "',"
                    Case "System.Byte"
                        cadena = cadena & campos(Pos) & "='" & valores(Pos) & "',"
                    Case Else
                        cadena = cadena & campos(Pos) & "='" & valores(Pos) & "',"
                End Select
            End If
        Next Pos
        ' Removes the final comma; an empty pair list gives a length of -1 and Mid throws.
        cadena = Mid(cadena, 1, Len(cadena) - 1)
        cadenaSQL = cadena
        actualizaEnTablaDataset = cadenaSQL
    End Function
    ''' <summary>
    ''' Writes an audit row to Incidencias. The date and time use the current culture's short
    ''' formats, backticks in condicion are stored as "|", the free text goes to LiteralNuevo, and
    ''' codEmpleado_Autor defaults to -1. The row goes through GrabacionBD, so a failed insert is
    ''' silent.
    ''' </summary>
    Public Sub GenerarIncidencia(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String, ByVal DetalleModificacion As String, ByVal codigoIncidencia As String, ByVal codEmpleado_Autor As Long, Optional ByVal textolibreincidencia As String = "")
        Dim SQL As String = ""
        Dim ValorAntes As String = ""
        Dim ValorDespues As String = ""
        Dim BrevedadAntes As String = ""
        Dim BrevedadDespues As String = ""
        Dim PrecioAntes As String = ""
        Dim PrecioDespues As String = ""
        Dim Campo As String = ""
        Dim CampoBrevedad As String = ""
        Dim CampoPrecio As String = ""

        SQL = ""
        ' With no DetalleModificacion, only the event is recorded, with empty old and new values,
        ' and the method returns.
        If DetalleModificacion = "" Then
            SQL = "INSERT INTO Incidencias(Fecha,Hora,Codigo,Tabla,Condicion,ValoresAnteriores,ValoresNuevos,LiteralNuevo,CodEmpleado) VALUES('"
            SQL = SQL & System.DateTime.Now.ToShortDateString & "','" & System.DateTime.Now.ToShortTimeString & "','" & codigoIncidencia & "','" & Tabla & "','"
            SQL = SQL & Replace(condicion, "`", "|") & "','','','" & textolibreincidencia & "'," & codEmpleado_Autor & ")"

            GrabacionBD(SQL)
            Exit Sub
        End If

        ' DetalleModificacion must hold at least two commas, e.g. "Descripcion,,Precio"; otherwise
        ' the index 2 lookup throws. An empty second or third name is left out of the comparison.
        Campo = Split(DetalleModificacion, ",")(0)
        CampoBrevedad = Split(DetalleModificacion, ",")(1)
        CampoPrecio = Split(DetalleModificacion, ",")(2)
        ' The detailed row is written only when the helper finds at least one compared column
        ' whose stored value differs from the new one.
        If recuperar_DatosRecuperar_DatosModificadosAntes(Tabla, condicion, cadenaValores, Campo, ValorAntes, ValorDespues, CampoBrevedad, BrevedadAntes, BrevedadDespues, CampoPrecio, PrecioAntes, PrecioDespues) Then


            SQL = "INSERT INTO Incidencias(Fecha,Hora,Codigo,Tabla,Condicion,ValoresAnteriores,ValoresNuevos,LiteralNuevo,CodEmpleado) VALUES('"
            SQL = SQL & System.DateTime.Now.ToShortDateString & "','" & System.DateTime.Now.ToShortTimeString & "','" & codigoIncidencia & "','" & Tabla & "','"
            SQL = SQL & Replace(condicion, "`", "|") & "','" & Campo & "','" & ValorAntes & "','" & ValorDespues & "','" & CampoBrevedad & "','" & BrevedadAntes & "','" & BrevedadDespues
            SQL = SQL & "','" & CampoPrecio & "','" & PrecioAntes & "','" & PrecioDespues & "','" & textolibreincidencia & "'," & codEmpleado_Autor & ")"

            Dim Grabados = GrabacionBD(SQL)
        End If
    End Sub
    ''' <summary>
    ''' Selects Campo and any non-empty CampoBrevedad and CampoPrecio from the rows matching
    ''' condicion, and reads only the first row. For each column it compares the upper-cased stored
    ''' value with the value that obten_ValoresNuevos extracts from cadenaValores. On a difference
    ''' it fills the ByRef Antes and Despues pair and returns True. It returns False when no row
    ''' matches or nothing differs.
    ''' </summary>
    Private Function recuperar_DatosRecuperar_DatosModificadosAntes(ByVal cadenatabla As String, ByVal condicion As String, ByVal cadenaValores As String, ByVal Campo As String, ByRef ValorAntes As String, ByRef ValorDespues As String, ByVal CampoBrevedad As String, ByRef BrevedadAntes As String, ByRef BrevedadDespues As String, ByVal CampoPrecio As String, ByRef PrecioAntes As String, ByRef PrecioDespues As String) As Boolean
        recuperar_DatosRecuperar_DatosModificadosAntes = False
        Dim SQL As String = "SELECT " & Campo
        If CampoBrevedad <> "" Then
            SQL = SQL & "," & CampoBrevedad
        End If
        If CampoPrecio <> "" Then
            SQL = SQL & "," & CampoPrecio
        End If
        SQL = SQL & " FROM " & cadenatabla & " WHERE " & condicion
        Dim R = ConsultaBD_DataTableReader(SQL)
        If R.Read Then
            Dim Valores As String = obten_ValoresNuevos(cadenaValores, Campo)

            ' Str handles numeric items; for other items it raises an error, and under Resume Next
            ' the block that follows compares UCase of the raw item instead.
            On Error Resume Next
            Err.Clear()
            If Trim(UCase(Str(R.Item(0)))) = Trim(Valores) Then
                'no hay campo viejo
            Else
                ' Str puts a leading space before a non-negative number, so a stored 12 is
                ' recorded as " 12"; the comparison trims both sides, but the recorded value keeps
                ' the space.
                ValorAntes = UCase(Str(R.Item(0)))
                ValorDespues = Valores
                recuperar_DatosRecuperar_DatosModificadosAntes = True
            End If
            If Not Err() Is Nothing Then
                If Trim(UCase(R.Item(0))) = Trim(Valores) Then
                    'no hay campo viejo
                Else
                    ValorAntes = UCase(R.Item(0))
                    ValorDespues = Valores
                    recuperar_DatosRecuperar_DatosModificadosAntes = True
                End If
            End If
            On Error GoTo 0
            If CampoBrevedad <> "" Then
                Valores = obten_ValoresNuevos(cadenaValores, CampoBrevedad)
                On Error Resume Next
                Err.Clear()
                If Trim(UCase(Str(R.Item(1)))) = Trim(Valores) Then
                    'no hay campo viejo
                Else
                    BrevedadAntes = UCase(Str(R.Item(1)))
                    BrevedadDespues = Valores
                    recuperar_DatosRecuperar_DatosModificadosAntes = True
                End If
                If Not Err() Is Nothing Then
                    If Trim(UCase(R.Item(1))) = Trim(Valores) Then
                        'no hay campo viejo
                    Else
                        BrevedadAntes = UCase(R.Item(1))
                        BrevedadDespues = Valores
                        recuperar_DatosRecuperar_DatosModificadosAntes = True
                    End If
                End If
                On Error GoTo 0
            End If
            If CampoPrecio <> "" Then
                Valores = obten_ValoresNuevos(cadenaValores, CampoPrecio)
                On Error Resume Next
                Err.Clear()
                If Trim(UCase(Str(R.Item(2)))) = Trim(Valores) Then
                    'no hay campo viejo
                Else
                    PrecioAntes = UCase(Str(R.Item(2)))
                    PrecioDespues = Valores
                    recuperar_DatosRecuperar_DatosModificadosAntes = True
                End If
                If Not Err() Is Nothing Then
                    If Trim(UCase(R.Item(2))) = Trim(obten_ValoresNuevos(cadenaValores, CampoPrecio)) Then
                        'no hay campo viejo
                    Else
                        PrecioAntes = UCase(R.Item(2))
                        PrecioDespues = Valores
                        recuperar_DatosRecuperar_DatosModificadosAntes = True
                    End If
                End If
                On Error GoTo 0
            End If
        End If
        ' Single quotes in the old values become backticks so they can sit inside the quoted
        ' literals of the Incidencias INSERT.
        R.Close()
        ValorAntes = Replace(ValorAntes, "'", "`")
        BrevedadAntes = Replace(BrevedadAntes, "'", "`")
        PrecioAntes = Replace(PrecioAntes, "'", "`")
    End Function
    ''' <summary>
    ''' Splits cadenavalores on backticks and looks for the element whose name, trimmed and
    ''' upper-cased, equals the upper-cased Campo. It returns that element's value upper-cased and
    ''' trimmed, with one leading and one trailing single quote removed, or "" when no name matches.
    ''' Example: "Precio='12'" searched for "precio" returns 12.
    ''' </summary>
    Private Function obten_ValoresNuevos(ByVal cadenavalores As String, ByVal Campo As String) As String
        Dim Array() As String = Split(cadenavalores, "`")
        Dim i As Integer
        Dim Encontrado As Boolean = False
        Dim valor As String = ""
        i = 0
        ' With no backtick in the text, the whole string is treated as one name=value pair.
        If UBound(Array) > 0 Then
            Do While i < UBound(Array) And Not Encontrado
                If Trim(UCase(Split(Array(i), "=")(0))) = UCase(Campo) Then
                    valor = UCase(Split(Array(i), "=")(1))
                    valor = Trim(valor)
                    If Left(valor, 1) = "'" Then valor = Mid(valor, 2)
                    If Right(valor, 1) = "'" Then valor = Mid(valor, 1, Len(valor) - 1)
                    Encontrado = True
                Else
                    i = i + 1
                End If
            Loop
        Else
            If Trim(UCase(Split(Array(i), "=")(0))) = UCase(Campo) Then
                valor = UCase(Split(Array(i), "=")(1))
                valor = Trim(valor)
                If Left(valor, 1) = "'" Then valor = Mid(valor, 2)
                If Right(valor, 1) = "'" Then valor = Mid(valor, 1, Len(valor) - 1)
            End If
        End If
        Return valor
    End Function
    ''' <summary>
    ''' Appends one SQL line per call to a log file in the folder of DirAplicacion. Every "INSERT
    ''' INTO " is removed (case-sensitive), so inserts are logged as "Tabla (campos) VALUES(...)"
    ''' while UPDATE and DELETE lines stay whole.
    ''' </summary>
    Private Sub Migra_Instrucciones(ByVal Sql_file As String, ByVal tienda As String)
        Sql_file = Replace(Sql_file, "INSERT INTO ", "", 1, -1)
        Dim pathdialogo As String = DirAplicacion(True)
        Dim objStreamWriter2 As System.IO.StreamWriter
        Dim exportfile As String
        exportfile = pathdialogo
        Dim Archivo As Integer = FreeFile()
        Dim sqlextrafile As String
        ' Only the exact tienda "Consolidada" selects sqlextra_cons.txt; any other value writes to
        ' sqlextra.txt. Dir returns the bare name when that file exists in the folder.
        If tienda = "Consolidada" Then
            sqlextrafile = Dir(exportfile & "sqlextra_cons.txt", FileAttribute.Normal)
        Else
            sqlextrafile = Dir(exportfile & "sqlextra.txt", FileAttribute.Normal)
        End If
        objStreamWriter2 = New System.IO.StreamWriter(exportfile & sqlextrafile, True)
        objStreamWriter2.WriteLine(Sql_file)
        objStreamWriter2.Close()
    End Sub
    ''' <summary>
    ''' Returns an upper-cased database name. It is the DataSource file name up to its first dot
    ''' (e.g. Gastos.mdb gives GASTOS), but for Jet and ACE connections the connection's Database
    ''' value replaces it.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        nombreBD = Split(System.IO.Path.GetFileName(_conexion.DataSource), ".")(0)
        If LCase(_conexion.ConnectionString).Contains("provider=microsoft.jet.oledb") Or LCase(_conexion.ConnectionString).Contains("provider=microsoft.ace.oledb") Then
            nombreBD = _conexion.Database
        End If
        Return UCase(nombreBD)
    End Function
    ''' <summary>
    ''' Returns the folder of the assembly given by GetCallingAssembly, with a trailing backslash
    ''' when b_conContrabarra is True, so a file name can be appended directly.
    ''' </summary>
    Private Function DirAplicacion(Optional ByVal b_conContrabarra As Boolean = False) As String
        Dim Dir As String
        Dir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetCallingAssembly().Location)
        If b_conContrabarra Then Dir = Dir & "\"
        Return Dir
    End Function
End Class
