' Builds a stock movement listing by copying rows for a date range from a secondary database into
' a report database, then adding a header row with company and period data. The constructor stores
' two connections, reads the company name fields once into Emp_Nombre, razon, nombreFiscal and
' espacio, and picks the date format from the main connection string. If a file exists under the
' startup path, it opens a third connection and wraps it in bd_anterior. CrearListadoStock depends
' on that connection, so the constructor must have created it first.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Utilidades

Public Class Listados_Stock
    Dim Emp_Nombre As String = ""
    Dim razon As String = ""
    Dim nombreFiscal As String = ""
    Public espacio As String = ""
    ''' <summary>
    ''' bd reads from the main connection, while DatabaseWriter and connection both point at the
    ''' report connection that receives the listing.
    ''' </summary>
    Dim bd As ConexionBD
    Dim DatabaseWriter As ConexionBD
    Dim connection As OleDbConnection
    Dim tipo_programa As String
    Dim migracion As Boolean
    Dim conexion As OleDbConnection

    Dim punto As Point
    Dim tamano As Size
    Dim col As Colorear
    Dim Red As Redimensionar
    Dim idiomaTrad As String
    Dim Lis As Listados_Caja_Ventas_Tpv.Listados_Stock
    Dim hilo As System.Threading.Thread
    Dim filter As String
    Dim fDesde As Date
    Dim fHasta As Date
    Dim tipoMov As String
    ''' <summary>
    ''' Formats fDesde and fHasta inside the range query; the constructor swaps it when the
    ''' connection string matches.
    ''' </summary>
    Dim dateFormat As String = Resources.StringPool.DecodeString(4531)
    Dim ConEjAnterior As Boolean = False
    ''' <summary>
    ''' Assigned only when the constructor finds the file checked below; otherwise it stays Nothing.
    ''' </summary>
    Public bd_anterior As ConexionBD
    Dim con_anterior As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Becomes True only when the constructor opens con_anterior itself.
    ''' </summary>
    Public Property continuar As Boolean = False

    Public Sub New(ByVal _conexion As OleDbConnection, ByVal _conexionInformes As OleDbConnection, ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean, ByVal _Desde As Date, ByVal _Hasta As Date, ByVal _tipoMov As String)
        bd = New ConexionBD(_conexion)
        DatabaseWriter = New ConexionBD(_conexionInformes)
        connection = _conexionInformes
        tipo_programa = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        idiomaTrad = _idiomaTrad
        fDesde = _Desde
        fHasta = _Hasta
        tipoMov = _tipoMov

        ' If this query returns no row, Emp_Nombre, razon and nombreFiscal stay empty, and espacio
        ' still gets the separator.
        Dim reader As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(Resources.StringPool.DecodeString(116835))
        If reader.Read Then
            Emp_Nombre = IIf(IsDBNull(reader.Item(Resources.StringPool.DecodeString(4282))), "", reader.Item(Resources.StringPool.DecodeString(4282)))
            razon = IIf(IsDBNull(reader.Item(Resources.StringPool.DecodeString(4671))), "", reader.Item(Resources.StringPool.DecodeString(4671)))
            nombreFiscal = IIf(IsDBNull(reader.Item(Resources.StringPool.DecodeString(116954))), "", reader.Item(Resources.StringPool.DecodeString(116954)))
        End If
        ' Without a company row this holds only the separator, because both parts stay empty.
        espacio = nombreFiscal & Resources.StringPool.DecodeString(4697) & razon

        ' LCase makes the substring test case-insensitive; a match on either substring switches
        ' both the flag and the date format.
        If LCase(bd._conexion.ConnectionString).Contains(Resources.StringPool.DecodeString(4706)) Or LCase(bd._conexion.ConnectionString).Contains(Resources.StringPool.DecodeString(4715)) Then
            ConEjAnterior = True
            Me.dateFormat = Resources.StringPool.DecodeString(4730)

        End If

        ' The connection string is built from Application.StartupPath, so the file is looked up
        ' next to the executable.
        If IO.File.Exists(Application.StartupPath & Resources.StringPool.DecodeString(4747)) Then
            Dim conEjerciciosAnterior = Resources.StringPool.DecodeString(4776) & Application.StartupPath & Resources.StringPool.DecodeString(4869)
            Me.con_anterior = New OleDbConnection(conEjerciciosAnterior)
            ' A freshly created connection is always Closed, so whenever the file exists this
            ' opens it and sets continuar.
            If Me.con_anterior.State = ConnectionState.Closed Then
                Me.con_anterior.Open()
                continuar = True
            End If


            ' Creamos una conexión con bd_anterior, ya que accederemos a las tablas del ejercicio anterior
            Me.bd_anterior = New ConexionBD(Me.con_anterior)
        End If
    End Sub

    Public Sub CrearListadoStock()

        Dim TDesde = ""
        Dim TTPV = ""
        Dim TTMP As String = ""
        ' tipoMov picks three values: TDesde is spliced into the range query, TTPV is the default
        ' for one output column, and TTMP fills another. A tipoMov matching no Case leaves all
        ' three empty.
        Select Case tipoMov
            Case Resources.StringPool.DecodeString(116961)
                TDesde = Resources.StringPool.DecodeString(117186)
                TTPV = Resources.StringPool.DecodeString(117233)
                TTMP = Resources.StringPool.DecodeString(117264)
            Case Resources.StringPool.DecodeString(116978)
                TDesde = Resources.StringPool.DecodeString(117307)
                TTPV = Resources.StringPool.DecodeString(117354)
                TTMP = Resources.StringPool.DecodeString(117377)
            Case Resources.StringPool.DecodeString(116991)
                TDesde = Resources.StringPool.DecodeString(117416)
                TTPV = Resources.StringPool.DecodeString(117354)
                TTMP = Resources.StringPool.DecodeString(117463)
            Case Resources.StringPool.DecodeString(117016)
                TDesde = Resources.StringPool.DecodeString(117514)
                TTPV = ""
                TTMP = Resources.StringPool.DecodeString(117561)

            Case Resources.StringPool.DecodeString(117049)
                TDesde = Resources.StringPool.DecodeString(117616)
                TTPV = ""
                TTMP = Resources.StringPool.DecodeString(117663)
            Case Resources.StringPool.DecodeString(117072)
                TDesde = Resources.StringPool.DecodeString(117712)
                TTPV = ""
                TTMP = Resources.StringPool.DecodeString(117759)
            Case Resources.StringPool.DecodeString(117117)
                TDesde = Resources.StringPool.DecodeString(117808)
                TTPV = ""
                TTMP = Resources.StringPool.DecodeString(117855)
            Case Resources.StringPool.DecodeString(117136)
                TDesde = Resources.StringPool.DecodeString(117910)
                TTPV = ""
                TTMP = Resources.StringPool.DecodeString(117957)
            Case Resources.StringPool.DecodeString(117159)
                TDesde = Resources.StringPool.DecodeString(118040)
                TTPV = ""
                TTMP = Resources.StringPool.DecodeString(118087)
        End Select


        ' Runs one statement on the report database before its table is loaded.
        DatabaseWriter.GrabacionBD(Resources.StringPool.DecodeString(121))
        Dim sentencia As String

        Dim dt As New DataTable
        ' The command builder derives the INSERT from the adapter's SELECT; passing True names the
        ' parameters after the columns.
        Dim a2 As New OleDbDataAdapter(Resources.StringPool.DecodeString(166), connection)
        Dim cb2 As New OleDbCommandBuilder(a2)
        a2.InsertCommand = cb2.GetInsertCommand(True)
        ' Fill gives dt its schema plus any existing rows; only rows added later are in the Added
        ' state, so Update inserts just those.
        a2.Fill(dt)
        ' The date range uses dateFormat, which differs depending on whether the constructor's
        ' connection-string test matched.
        sentencia = Resources.StringPool.DecodeString(118136) & TDesde & Resources.StringPool.DecodeString(119040) & Format(fDesde, dateFormat) & Resources.StringPool.DecodeString(1021) & Format(fHasta, dateFormat) & Resources.StringPool.DecodeString(7637)

        Dim reader As System.Data.DataTableReader
        ' The connection is closed in Finally even if the query throws. Reading continues
        ' afterwards because a DataTableReader walks an in-memory DataTable.
        If Me.con_anterior.State = ConnectionState.Closed Then Me.con_anterior.Open()
        Try
            reader = bd_anterior.ConsultaBD_DataTableReader(sentencia)
        Finally
            Me.con_anterior.Close()
        End Try
        ' Each source row becomes exactly one new row in dt.
        While reader.Read
            Dim drAux As DataRow
            drAux = dt.NewRow
            drAux.Item(Resources.StringPool.DecodeString(1944)) = reader.Item(Resources.StringPool.DecodeString(1726))
            drAux.Item(Resources.StringPool.DecodeString(1754)) = reader.Item(Resources.StringPool.DecodeString(4282))

            drAux.Item(Resources.StringPool.DecodeString(4360)) = reader.Item(Resources.StringPool.DecodeString(119085))
            drAux.Item(Resources.StringPool.DecodeString(4404)) = reader.Item(Resources.StringPool.DecodeString(98899))
            ' TTPV is the default; the branches below may append to it or replace it depending on
            ' tipoMov.
            drAux.Item(Resources.StringPool.DecodeString(1884)) = TTPV
            ' For these two movement types, a source field is appended to TTPV instead of TTPV
            ' standing alone.
            If tipoMov = Resources.StringPool.DecodeString(116978) Or tipoMov = Resources.StringPool.DecodeString(116991) Then
                drAux.Item(Resources.StringPool.DecodeString(1884)) = TTPV & reader.Item(Resources.StringPool.DecodeString(119102))
            End If

            drAux.Item(Resources.StringPool.DecodeString(119115)) = TTMP
            ' For the first movement type, a nonzero tariff replaces TTPV. For example, a tariff
            ' of 3 gives the fixed prefix followed by "3". DBNull counts as 0 and keeps TTPV.
            If tipoMov = Resources.StringPool.DecodeString(116961) Then
                Dim TTarifa As Long = IIf(IsDBNull(reader.Item(Resources.StringPool.DecodeString(119130))), 0, reader.Item(Resources.StringPool.DecodeString(119130)))
                If TTarifa > 0 Then
                    drAux.Item(Resources.StringPool.DecodeString(1884)) = Resources.StringPool.DecodeString(119143) & TTarifa
                End If
            End If
            ' For the last three movement types, TTPV is empty, so this source field supplies the
            ' value instead.
            If tipoMov = Resources.StringPool.DecodeString(117117) Or tipoMov = Resources.StringPool.DecodeString(117136) Or tipoMov = Resources.StringPool.DecodeString(117159) Then
                drAux.Item(Resources.StringPool.DecodeString(1884)) = reader.Item(Resources.StringPool.DecodeString(119162))
            End If

            drAux.Item(Resources.StringPool.DecodeString(4456)) = reader.Item(Resources.StringPool.DecodeString(119185))

            dt.Rows.Add(drAux)
        End While
        ' Sends only the rows added in the loop, through the generated INSERT; the return value is
        ' the number of affected rows.
        Dim numUpdates = a2.Update(dt)
        ' The header row uses a fixed date format rather than dateFormat, and includes espacio,
        ' which is just the separator when no company row was found.
        Dim intInsertado = DatabaseWriter.GrabacionBD(Resources.StringPool.DecodeString(1970) & Emp_Nombre & Resources.StringPool.DecodeString(2031) & espacio & Resources.StringPool.DecodeString(2165) & Format(fDesde, Resources.StringPool.DecodeString(2244)) & Resources.StringPool.DecodeString(2265) & Format(fHasta, Resources.StringPool.DecodeString(2244)) & Resources.StringPool.DecodeString(1098))
        ' The extra statement is run only in migration mode, with filter concatenated into it.
        If migracion Then
            Dim intI = DatabaseWriter.GrabacionBD(Resources.StringPool.DecodeString(2282) & filter & Resources.StringPool.DecodeString(1098))
        End If


    End Sub
End Class
