' The class gathers settings for cash listings. The constructor stores the connections, date range
' and options it is given, then reads the first row of fields into Emp_Nombre, Emp_Dir, Emp_Cif
' and impuestoincluido. It identifies the machine with a disk and processor pair from a config
' database, and uses that pair to look up the terminal and printer fields. Further queries and the
' connection string set the flags, and a local connection opens if a file exists beside the
' executable. ObtenerDisco_Procesador needs MainConnection and ProgramType assigned first, because
' it reads both to choose its config connection.
Imports Utilidades
Imports System.Drawing
Imports System.Windows.Forms
Imports Resources
Partial Public Class Listados_Caja
    ''' <summary>
    ''' These three start empty, so espacio can still be built when the first query returns no row.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim Emp_Cif As String = ""
    Dim ConexionOleDb As OleDb.OleDbConnection
    Dim DbConnection As ConexionBD
    Private BaseDatos As ConexionBD
    Private ProgramType As String
    Private IsMigration As Boolean
    Private MainConnection As OleDb.OleDbConnection
    Private WindowLocation As Point
    Private WindowSize As Size
    Private Colorizer As Colorear
    Private Resizer As Redimensionar
    Private Language As String
    Private FromDate As DateTime
    Private ToDate As DateTime
    Private FullListing As Boolean
    Private tiendaSel As String
    Private Summary As Boolean
    Private FormatType As String
    Dim Terminal As String
    Private CashClosureId As Long = -1
    Private TerminalListado As Integer = -1
    Dim impTicket As String = ""
    Dim impListados As String = ""
    Dim numCaracteresImp As Integer = 38
    Dim secuenciacorte As String = ""
    Dim puerto As String = ""
    Dim Precision As Integer = 2
    Dim ReportOutput As String = ""
    Dim ParentListing As Listados_Caja
    Dim WorkerThread As Threading.Thread
    ''' <summary>
    ''' The constructor replaces this with another pooled format only when FiltroActivo is set.
    ''' </summary>
    Dim FormatoFecha As String = StringPool.DecodeString(4531)
    ''' <summary>
    ''' This is set to True only in the constructor, when the main connection string contains either
    ''' of two fragments.
    ''' </summary>
    Private FiltroActivo As Boolean = False
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Public espacio As String = ""

    'Conexion a la copia local de los cierres
    Private Connection As ConexionBD
    Private StartupConnection As OleDb.OleDbConnection

    ''' <summary>
    ''' This becomes True only when the startup file exists and its connection is opened in the
    ''' constructor. Otherwise it stays False.
    ''' </summary>
    Public Property continuar As Boolean = False
    Private PaymentTotals As New Dictionary(Of String, Double)
    Private ExtraIncome As Double = 0
    Private Total As Double
    Private Balance As Double = 0

    ''' <summary>
    ''' Optional arguments default to -1 or empty, which leave the closure and terminal unset. Values
    ''' passed here can be overwritten by the configuration read below.
    ''' </summary>
    Public Sub New(_conexion As OleDb.OleDbConnection, _conexionInformes As System.Data.OleDb.OleDbConnection, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean, _desde As DateTime, _hasta As DateTime, Optional _List_Completo As Boolean = False, Optional _tiendaSel As String = "", Optional _Resumido As Boolean = False, Optional _formato_tipo As String = "", Optional _Terminal As String = "", Optional _numCierre As Long = -1, Optional _TerminalListado As Integer = -1)
        ' Every query in the constructor uses DbConnection, which wraps the main connection.
        ' BaseDatos wraps the reports connection.
        DbConnection = New ConexionBD(_conexion)
        BaseDatos = New ConexionBD(_conexionInformes)
        ConexionOleDb = _conexionInformes

        ProgramType = _tipo_programa
        IsMigration = _migracion

        ' This has to be assigned before ObtenerDisco_Procesador runs, because that method reads
        ' its ConnectionString.
        MainConnection = _conexion
        FromDate = _desde
        ToDate = _hasta
        FullListing = _List_Completo
        tiendaSel = _tiendaSel
        Summary = _Resumido
        FormatType = _formato_tipo
        Terminal = _Terminal
        CashClosureId = _numCierre
        TerminalListado = _TerminalListado
        Language = _idiomaTrad

        Dim dtr As DataTableReader
        dtr = DbConnection.ConsultaBD_DataTableReader(StringPool.DecodeString(82227))
        If dtr.Read Then
            ' A DBNull column becomes an empty string, so the concatenation into espacio does not
            ' meet a null.
            Emp_Nombre = IIf(IsDBNull(dtr(StringPool.DecodeString(4282))), "", dtr(StringPool.DecodeString(4282)))
            Emp_Dir = IIf(IsDBNull(dtr(StringPool.DecodeString(4671))), "", dtr(StringPool.DecodeString(4671)))
            Emp_Cif = IIf(IsDBNull(dtr(StringPool.DecodeString(82354))), "", dtr(StringPool.DecodeString(82354)))
            ' A null column falls back to a pooled string, which the assignment converts to
            ' Boolean.
            impuestoincluido = IIf(IsDBNull(dtr(StringPool.DecodeString(82361))), StringPool.DecodeString(82368), dtr(StringPool.DecodeString(82361)))
        End If
        ' With no company row, espacio holds only the pooled separator between two empty strings.
        espacio = Emp_Cif & StringPool.DecodeString(4697) & Emp_Dir
        Dim disco As String = ""
        Dim procesador As String = ""

        ' Both values are filled ByRef. They stay empty when the config database has no row.
        ObtenerDisco_Procesador(disco, procesador)

        ' The machine key is disco followed directly by procesador, placed inside the query. When
        ' no row matches, Terminal keeps the value passed to the constructor.
        dtr = DbConnection.ConsultaBD_DataTableReader(StringPool.DecodeString(82377) & disco & procesador & StringPool.DecodeString(1098))
        If dtr.Read Then
            Terminal = dtr(StringPool.DecodeString(82502))
        End If
        dtr.Close()
        Dim consulta As String = StringPool.DecodeString(82519) & disco & procesador & StringPool.DecodeString(1098)
        dtr = DbConnection.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            impTicket = IIf(IsDBNull(dtr(StringPool.DecodeString(82993))), "", dtr(StringPool.DecodeString(82993))) '<administrativo>
            ' If no row matches, numCaracteresImp keeps its initial 38.
            numCaracteresImp = IIf(IsDBNull(dtr(StringPool.DecodeString(83012))), StringPool.DecodeString(83039), dtr(StringPool.DecodeString(83012))) '<administrativo>
            secuenciacorte = IIf(IsDBNull(dtr(StringPool.DecodeString(83044))), "", dtr(StringPool.DecodeString(83044))) '<administrativo>
            puerto = IIf(IsDBNull(dtr(StringPool.DecodeString(83075))), "", dtr(StringPool.DecodeString(83075))) '<administrativo>
        End If

        ' This reuses the machine-filtered query with one fragment swapped, so the same machine
        ' filter applies. It reads the same column into impListados.
        consulta = consulta.Replace(StringPool.DecodeString(83088), StringPool.DecodeString(83109))
        ' If this query returns no row, impListados keeps its initial empty string.
        dtr = DbConnection.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            impListados = dtr(StringPool.DecodeString(82993))
        End If
        dtr.Close()

        consulta = StringPool.DecodeString(83130)
        dtr = DbConnection.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            If Not IsDBNull(dtr(StringPool.DecodeString(4282))) Then
                ' The value is compared in lower case. Matching either pooled value sets the flag,
                ' and anything else leaves it False.
                If LCase(dtr(StringPool.DecodeString(4282))) = StringPool.DecodeString(83222) Or LCase(dtr(StringPool.DecodeString(4282))) = StringPool.DecodeString(83231) Then
                    FacturasPeruChile = True
                End If
            End If
        End If
        dtr.Close()
        ' Only whether a row exists matters here. Any returned row sets Doblenumeracion, and no
        ' column is read.
        dtr = DbConnection.ConsultaBD_DataTableReader(StringPool.DecodeString(83242))
        If dtr.Read Then
            Doblenumeracion = True
        End If

        dtr.Close()

        ' The check ignores case because both sides are lowered. Either fragment turns on the
        ' filter and switches the date format.
        If LCase(DbConnection._conexion.ConnectionString).Contains(StringPool.DecodeString(4706)) Or LCase(DbConnection._conexion.ConnectionString).Contains(StringPool.DecodeString(4715)) Then
            FiltroActivo = True
            FormatoFecha = StringPool.DecodeString(4730)
        End If

        ' When the file is absent, Connection and StartupConnection stay Nothing and continuar
        ' stays False.
        If IO.File.Exists(Application.StartupPath & StringPool.DecodeString(4747)) Then
            Dim fichero_config As String = StringPool.DecodeString(4776) & Application.StartupPath & StringPool.DecodeString(4869)
            StartupConnection = New OleDb.OleDbConnection(fichero_config)
            ' A newly created OleDbConnection is Closed, so this branch runs whenever the file
            ' exists. If Open throws, the exception leaves the constructor.
            If StartupConnection.State = ConnectionState.Closed Then
                StartupConnection.Open()
                Me.continuar = True
            End If

            Connection = New ConexionBD(StartupConnection)

        End If
    End Sub
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' The values are reset first, so a caller that reuses its variables gets empty strings
        ' when the config query finds no row.
        disco = ""
        procesador = ""
        Dim consulta As String
        Dim fichero_config As String = StringPool.DecodeString(4776) & Application.StartupPath & StringPool.DecodeString(4984)
        ' When the main connection string contains this fragment, the config path is built from
        ' ProgramType instead of the startup folder.
        If LCase(MainConnection.ConnectionString).Contains(StringPool.DecodeString(5015)) Then
            fichero_config = StringPool.DecodeString(5028) & ProgramType & StringPool.DecodeString(4984)
        End If
        Dim _conexion_config As New OleDb.OleDbConnection(fichero_config)
        _conexion_config.Open()
        Try
            Dim CBD_config As New ConexionBD(_conexion_config)

            Dim dtr As DataTableReader
            consulta = StringPool.DecodeString(5141)
            dtr = CBD_config.ConsultaBD_DataTableReader(consulta)
            ' Only the first row is used to fill both values.
            If dtr.Read Then
                disco = dtr(StringPool.DecodeString(5202))
                procesador = dtr(StringPool.DecodeString(5213))
            End If
        Finally
            ' The config connection is closed even when the query or a field read throws. An
            ' exception from Open or the query propagates to the constructor.
            _conexion_config.Close()
        End Try
    End Sub
End Class
