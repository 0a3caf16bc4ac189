' Builds report rows for client marketing listings in a table reached through the report
' connection. The constructor stores two OleDb connections, the date range, store filter and mode
' flags, and reads Emp_Nombre, Emp_Dir and Emp_Cif for a header. It also picks the date format
' from the main connection string and, when a file exists beside the executable, opens a third
' connection wrapped in Database. Each private routine runs a preparatory statement through
' DatabaseWriter, reads client rows from Database, adds DataRows to a DataTable filled from the
' report connection, sends them with OleDbDataAdapter.Update, and then writes a header record.
' Both routines read through Database, so they need the constructor to have opened it.
Imports System.Data.OleDb
Imports Utilidades
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Resources
Public Class Listados_Agenda_Bonos
    Dim Emp_Nombre As String = ""
    Private Emp_Dir As String = ""
    Private Emp_Cif As String = ""
    ''' <summary>
    ''' Set in the constructor to Emp_Cif, a separator and Emp_Dir, with null columns turned into
    ''' empty strings; both routines write it into the header record.
    ''' </summary>
    Public espacio As String = ""
    Dim connection As OleDbConnection
    Dim obj As ConexionBD
    Dim DatabaseWriter As ConexionBD
    Dim tipo_programa As String
    Dim migracion As Boolean
    Dim cn As OleDbConnection
    Dim ubicacion As Point
    Dim tamano As Size
    Dim objColorear As Colorear
    Dim objRedimensionar As Redimensionar
    Private idiomaTrad As String
    Dim instancia As Listados_Agenda_Bonos
    Private thx As System.Threading.Thread
    Dim tiendaSel As String
    Private fechaDesde As Date
    Private fechaHasta As Date
    Private modo As String
    Private activos As Boolean
    ''' <summary>
    ''' Used for every date placed in query text sent to Database; the constructor replaces it when
    ''' the main connection string matches, while header records always use a separate fixed
    ''' pattern.
    ''' </summary>
    Dim dateFormat As String = StringPool.DecodeString(4531) 'formato de fecha
    Dim listado_Para_Cliente As Boolean = False
    Dim Database As ConexionBD
    Dim Cone As OleDbConnection
    ''' <summary>
    ''' Becomes True only when the constructor finds the file and opens Cone from the closed state;
    ''' a caller can read it to learn whether Database was set up.
    ''' </summary>
    Public Property continuar As Boolean = False


    ''' <summary>
    ''' _conexion is wrapped in obj and read for company data, while _conexionInformes is both the
    ''' adapter connection and the one DatabaseWriter writes to.
    ''' </summary>
    Public Sub New(ByVal _conexion As OleDbConnection, _conexionInformes As OleDbConnection, _idiomaTrad As String, _tipo_programa As String,
                   _migracion As Boolean, _desde As Date, _hasta As Date, Optional _tiendaSel As String = "", Optional _modo As String = "", Optional _Activos As Boolean = False)
        obj = New Utilidades.ConexionBD(_conexion)
        DatabaseWriter = New ConexionBD(_conexionInformes)
        connection = _conexionInformes
        tipo_programa = _tipo_programa
        migracion = _migracion
        cn = _conexion
        fechaDesde = _desde
        fechaHasta = _hasta
        tiendaSel = _tiendaSel
        modo = _modo
        activos = _Activos
        idiomaTrad = _idiomaTrad


        ' Only the first row of the result is used; if there is none, the three values stay empty
        ' and espacio holds just the separator.
        Dim dtrDatos As DataTableReader = obj.ConsultaBD_DataTableReader(StringPool.DecodeString(4552))
        If dtrDatos.Read Then
            Emp_Nombre = IIf(IsDBNull(dtrDatos(StringPool.DecodeString(4282))), "", dtrDatos(StringPool.DecodeString(4282)))
            Emp_Dir = IIf(IsDBNull(dtrDatos(StringPool.DecodeString(4671))), "", dtrDatos(StringPool.DecodeString(4671)))
            Emp_Cif = IIf(IsDBNull(dtrDatos(StringPool.DecodeString(4690))), "", dtrDatos(StringPool.DecodeString(4690)))

        End If
        espacio = Emp_Cif & StringPool.DecodeString(4697) & Emp_Dir

        ' The connection string is lowercased so the match ignores case; either substring sets
        ' listado_Para_Cliente and swaps the date format used in all later query text.
        If LCase(obj._conexion.ConnectionString).Contains(StringPool.DecodeString(4706)) Or LCase(obj._conexion.ConnectionString).Contains(StringPool.DecodeString(4715)) Then
            'LISTADO PARA CLIENTE !!!!!!!!!!!!!
            listado_Para_Cliente = True
            dateFormat = StringPool.DecodeString(4730)
        End If


        ' Database and Cone are assigned only inside this block, so when the file is missing both
        ' marketing routines have no source to read from.
        If System.IO.File.Exists(Application.StartupPath & StringPool.DecodeString(4747)) Then
            Dim stConectar As String = StringPool.DecodeString(4776) & Application.StartupPath & StringPool.DecodeString(4869)
            Cone = New OleDbConnection(stConectar)
            If Cone.State = ConnectionState.Closed Then
                Cone.Open()
                continuar = True
            End If
            Database = New ConexionBD(Cone)
        End If
    End Sub
    Private Sub marketing_Personalizado()
        Dim tabla As String = ""
        ' Runs before the adapter reads, so the Fill below sees the table as this statement left
        ' it; the returned count is not used.
        Dim conta As Integer = DatabaseWriter.GrabacionBD(StringPool.DecodeString(121))
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(StringPool.DecodeString(166), connection)

        ' The command builder derives the INSERT from the adapter's select. Rows loaded by Fill
        ' are Unchanged, so the later Update sends only the rows added in the loop.
        Dim CMB As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.InsertCommand = CMB.GetInsertCommand(True)
        Dim max As Integer = da.Fill(dt)
        Dim cad As String = StringPool.DecodeString(211) & Format(fechaDesde, dateFormat) & StringPool.DecodeString(1021) & Format(fechaHasta, dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel.Length > 0 Then
            cad = cad + StringPool.DecodeString(1041) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' modo is a String compared with numbers, so Visual Basic converts it for the test; a
        ' value other than 1, 2 or 3 leaves tabla empty and keeps only the date and store
        ' conditions.
        If modo = 1 Then
            tabla = StringPool.DecodeString(1101)
            cad = cad + StringPool.DecodeString(1156)
        ElseIf modo = 2 Then
            tabla = StringPool.DecodeString(1189)
            cad = cad + StringPool.DecodeString(1240)
        ElseIf modo = 3 Then
            tabla = StringPool.DecodeString(1275)
            ' Mode 3 throws away the query built so far and builds one that uses the date range
            ' twice, so the store filter has to be applied again below.
            cad = StringPool.DecodeString(211) & Format(fechaDesde, dateFormat) & StringPool.DecodeString(1021) & Format(fechaHasta, dateFormat) &
                StringPool.DecodeString(1326) & Format(fechaDesde, dateFormat) & StringPool.DecodeString(1021) & Format(fechaHasta, dateFormat) & StringPool.DecodeString(1516)
            If tiendaSel.Length > 0 Then
                cad = cad + StringPool.DecodeString(1041) & tiendaSel & StringPool.DecodeString(1098)
            End If
            cad += StringPool.DecodeString(1573)
        End If
        ' This closing fragment is appended in every mode, after any mode-specific part.
        cad += StringPool.DecodeString(1656)

        Dim dr_Cli As DataTableReader = Database.ConsultaBD_DataTableReader(cad)
        While dr_Cli.Read

            Dim añadir As Boolean = True
            ' In mode 3 a client row is skipped when DbQueries.ExistsOnDate returns True for its
            ' three values, so only rows without a match reach the table.
            If modo = 3 Then
                'CENSO
                If DbQueries.ExistsOnDate(Database, dr_Cli(StringPool.DecodeString(1711)), dr_Cli(StringPool.DecodeString(1726)), dr_Cli(StringPool.DecodeString(1737))) Then
                    añadir = False
                End If
            End If
            If añadir Then
                Dim nueva_dr As DataRow = dt.NewRow
                nueva_dr(StringPool.DecodeString(1754)) = IIf(IsDBNull(dr_Cli(StringPool.DecodeString(1767))), "", dr_Cli(StringPool.DecodeString(1767)))
                ' The same column passed to ExistsOnDate chooses the source: any nonzero value
                ' takes the first column, and 0 takes the second.
                If dr_Cli(StringPool.DecodeString(1737)) <> 0 Then
                    nueva_dr(StringPool.DecodeString(1788)) = dr_Cli(StringPool.DecodeString(1799))
                Else
                    nueva_dr(StringPool.DecodeString(1788)) = dr_Cli(StringPool.DecodeString(1822))
                End If
                nueva_dr(StringPool.DecodeString(1835)) = Format(dr_Cli(StringPool.DecodeString(1850)), StringPool.DecodeString(1873))
                nueva_dr(StringPool.DecodeString(1884)) = dr_Cli(StringPool.DecodeString(1899))
                nueva_dr(StringPool.DecodeString(1912)) = dr_Cli(StringPool.DecodeString(1927))
                nueva_dr(StringPool.DecodeString(1944)) = dr_Cli(StringPool.DecodeString(1726))
                nueva_dr(StringPool.DecodeString(1957)) = dr_Cli(StringPool.DecodeString(1850))
                dt.Rows.Add(nueva_dr)
            End If
        End While

        ' Update inserts each Added row through the generated insert command; the count is not
        ' used.
        Dim filasInsertadas As Integer = da.Update(dt)
        ' The header record carries the company name, espacio, tabla and the range formatted with
        ' the fixed pattern rather than dateFormat.
        DatabaseWriter.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(2098) & tabla & StringPool.DecodeString(2165) & Format(fechaDesde, StringPool.DecodeString(2244)) & StringPool.DecodeString(2265) & Format(fechaHasta, StringPool.DecodeString(2244)) & StringPool.DecodeString(1098))
        ' Only with migracion set, a further statement is run that carries tiendaSel.
        If migracion Then
            Dim filasFiltro As Integer = DatabaseWriter.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If
    End Sub

    Private Sub marketing_A_Todos()
        Dim tabla As String = ""
        Dim conta As Integer = DatabaseWriter.GrabacionBD(StringPool.DecodeString(121))
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(StringPool.DecodeString(166), connection)
        Dim CMB As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.InsertCommand = CMB.GetInsertCommand(True)
        da.Fill(dt)

        ' The window is always the 365 days before now; fechaDesde and fechaHasta are not used by
        ' this routine.
        Dim cad As String = StringPool.DecodeString(2361) & Format(Date.Now.AddDays(-365), dateFormat) & StringPool.DecodeString(3169) & Format(Date.Now, dateFormat) & StringPool.DecodeString(3212)
        If tiendaSel <> "" Then
            cad = cad + StringPool.DecodeString(3217) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' activos chooses both the table label written to the header and the extra condition on
        ' the client query.
        If activos Then
            tabla = StringPool.DecodeString(3290)
            cad = cad + StringPool.DecodeString(3339)
        Else
            tabla = StringPool.DecodeString(3400)
            cad = cad + StringPool.DecodeString(3453)
        End If

        Dim dr_Cli As DataTableReader = Database.ConsultaBD_DataTableReader(cad)
        While dr_Cli.Read
            Dim encontrado As Boolean = False
            Dim contador As Integer = 1
            ' cad is reused for a per-client detail query keyed by that client's column and
            ' tiendaSel, which is inserted even when it is empty.
            cad = StringPool.DecodeString(3516) & dr_Cli(StringPool.DecodeString(4010)) & StringPool.DecodeString(4025) & tiendaSel & StringPool.DecodeString(1098) & StringPool.DecodeString(4094) & StringPool.DecodeString(4145) & StringPool.DecodeString(4202)
            Dim dr_Lin As DataTableReader = Database.ConsultaBD_DataTableReader(cad)
            While dr_Lin.Read
                encontrado = True
                Dim nueva_dr As DataRow = dt.NewRow
                nueva_dr(StringPool.DecodeString(1912)) = dr_Cli(StringPool.DecodeString(4010))
                nueva_dr(StringPool.DecodeString(1944)) = dr_Cli(StringPool.DecodeString(4261))
                nueva_dr(StringPool.DecodeString(1754)) = dr_Cli(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & dr_Cli(StringPool.DecodeString(4298))
                ' Both checks run in order, so when both values are nonzero the second source
                ' wins; when both are zero the column is left unset.
                If dr_Cli(StringPool.DecodeString(1737)) <> 0 Then
                    nueva_dr(StringPool.DecodeString(1788)) = dr_Cli(StringPool.DecodeString(4317))
                End If
                If dr_Cli(StringPool.DecodeString(4332)) <> 0 Then
                    nueva_dr(StringPool.DecodeString(1788)) = dr_Cli(StringPool.DecodeString(4347))
                End If
                nueva_dr(StringPool.DecodeString(4360)) = dr_Cli(StringPool.DecodeString(4379))
                nueva_dr(StringPool.DecodeString(4404)) = dr_Lin(StringPool.DecodeString(4423))
                ' The counter restarts for each client, so a client with three detail rows gets
                ' rows suffixed 1, 2 and 3.
                nueva_dr(StringPool.DecodeString(4456)) = StringPool.DecodeString(4471) & contador
                nueva_dr(StringPool.DecodeString(1957)) = dr_Lin(StringPool.DecodeString(4488))
                nueva_dr(StringPool.DecodeString(1884)) = dr_Lin(StringPool.DecodeString(1899)) & StringPool.DecodeString(4295) & Left(dr_Lin(StringPool.DecodeString(4515)), 1) & StringPool.DecodeString(4528)
                contador += 1
                dt.Rows.Add(nueva_dr)
            End While
            ' A client with no detail rows still gets one row with 0 and empty strings, so every
            ' client returned by the outer query appears at least once.
            If Not encontrado Then
                Dim nueva_dr As DataRow = dt.NewRow
                nueva_dr(StringPool.DecodeString(1912)) = dr_Cli(StringPool.DecodeString(4010))
                nueva_dr(StringPool.DecodeString(1944)) = dr_Cli(StringPool.DecodeString(4261))
                nueva_dr(StringPool.DecodeString(1754)) = dr_Cli(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & dr_Cli(StringPool.DecodeString(4298))
                If dr_Cli(StringPool.DecodeString(1737)) <> 0 Then
                    nueva_dr(StringPool.DecodeString(1788)) = dr_Cli(StringPool.DecodeString(4317))
                End If
                If dr_Cli(StringPool.DecodeString(4332)) <> 0 Then
                    nueva_dr(StringPool.DecodeString(1788)) = dr_Cli(StringPool.DecodeString(4347))
                End If
                nueva_dr(StringPool.DecodeString(4360)) = dr_Cli(StringPool.DecodeString(4379))
                nueva_dr(StringPool.DecodeString(4404)) = 0
                nueva_dr(StringPool.DecodeString(4456)) = ""
                nueva_dr(StringPool.DecodeString(1884)) = ""
                dt.Rows.Add(nueva_dr)
            End If
        End While
        Dim filasInsertadas As Integer = da.Update(dt)
        ' The header range is recomputed from Date.Now using the same 365-day offset as the query.
        Dim filasRango As Integer = DatabaseWriter.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(2098) & tabla & StringPool.DecodeString(2165) & Format(Date.Now.AddDays(-365), StringPool.DecodeString(2244)) & StringPool.DecodeString(2265) & Format(Date.Now, StringPool.DecodeString(2244)) & StringPool.DecodeString(1098))
        If migracion Then
            Dim filasFiltro As Integer = DatabaseWriter.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If
    End Sub
End Class
