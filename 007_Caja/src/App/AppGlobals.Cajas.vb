' Module-level helpers for the cash-box code that read and write database rows through
' DataTableReader results, treating a first successful Read as proof that a matching row exists.
' Most functions build SQL by concatenating a key into the text, query the shared Database object
' or a passed ConexionBD, close the reader and return a Boolean. WaitForTable polls TableExists,
' and CreateMissingTables runs EnsureTableExists once per table name. CustomerRecord keeps its
' constructor values and a table that it loads at construction by merging three adapter fills.
Imports Caja
Imports System.Data.OleDb

Namespace Global.App
Partial Friend Module AppGlobals

    ''' <summary>
    ''' Returns True when TB_CAJA_CAJAS has at least one row whose CLNNUM_CAJ equals lNumCaja; the
    ''' CLNCGN value itself is never read. For example, lNumCaja 12 gives "... WHERE CLNNUM_CAJ =
    ''' 12".
    ''' </summary>
    Public Function RecordExists2(ByVal lNumCaja As Long) As Boolean
        Dim lCajaVirtual As Boolean = vbFalse
        Dim sSQL As String = "SELECT CLNCGN FROM TB_CAJA_CAJAS WHERE CLNNUM_CAJ = " & lNumCaja

        Dim DrCaj As DataTableReader = Database.ConsultaBD_DataTableReader(sSQL)
        If DrCaj.Read Then
            lCajaVirtual = vbTrue
        End If
        DrCaj.Close()

        Return lCajaVirtual
    End Function

    ''' <summary>
    ''' Queries the database only when LanguageCode is one of the three listed codes, and returns
    ''' False for any other code. True only means that a row exists for the number, because the
    ''' content of C01FECHA_BAJA_CAJA is not examined.
    ''' </summary>
    Public Function HasPermission(ByVal lNumCaja As Long) As Boolean
        Dim lCajaActiva As Boolean = vbFalse
        If LanguageCode = "CAJA B" Or
                LanguageCode = "CAJA C" Or
                LanguageCode = "WWW" Then
            Dim sSQL As String = "SELECT C01FECHA_BAJA_CAJA FROM TB_CAJA_CAJAS WHERE CLNNUM_CAJ = " & lNumCaja
            Dim drCaj As DataTableReader = Database.ConsultaBD_DataTableReader(sSQL)
            If drCaj.Read Then
                lCajaActiva = vbTrue
            End If
            drCaj.Close()
        End If
        Return lCajaActiva
    End Function

    Public Sub ApplyPanelVisibility(ByVal pnlPanel As Panel)
        If LanguageCode.Contains("") Then pnlPanel.Visible = False
    End Sub

    ''' <summary>
    ''' sCodigo must not be Nothing, because Contains is called on it before either comparison runs.
    ''' </summary>
    Public Function IsRestrictedRole(ByVal sCodigo As String) As Boolean
        Dim bRestringido As Boolean = vbFalse
        If sCodigo.Contains("") Or sCodigo = "CAJA B" Or sCodigo = "CAJA C" Then bRestringido = vbTrue
        Return bRestringido
    End Function

    ''' <summary>
    ''' Passes TB_CAJA_LICENCIAS, the field list, CurrentUser and a TMP condition built from
    ''' lNumCaja to Update_BD_Local.
    ''' </summary>
    Public Sub SetRecordEnabled(lNumCaja As Long)
        Dim sCampos As String = "C01FECHA"
        Database.Update_BD_Local("TB_CAJA_LICENCIAS", sCampos, CurrentUser, vbFalse, "TMP = " & lNumCaja, False, "", "", "", 0)

    End Sub

    ''' <summary>
    ''' Same call shape as SetRecordEnabled, but it targets TB_CAJA_ID_CONT and filters on
    ''' N_CONTABILIDAD.
    ''' </summary>
    Public Sub SetRecordDisabled(lNumCaja As Long)
        Dim sCampos As String = "C01FECHA"
        Database.Update_BD_Local("TB_CAJA_ID_CONT", sCampos, CurrentUser, vbFalse, "N_CONTABILIDAD = " & lNumCaja, False, "", "", "", 0)
    End Sub

    ''' <summary>
    ''' Checks the four tables one after another on the same connection.
    ''' </summary>
    Public Sub CreateMissingTables(ByVal bdLoc As Utilidades.ConexionBD)
        EnsureTableExists(bdLoc, "TB_CAJA")
        EnsureTableExists(bdLoc, "TB_CAJA_CLNC")
        EnsureTableExists(bdLoc, "TB_CAJA_TS_DTLL")
        EnsureTableExists(bdLoc, "TB_CAJA_PRTY_ACC")
    End Sub

    Public Sub EnsureTableExists(ByVal bdLoc As Utilidades.ConexionBD, ByVal sTabla As String)
        Dim drTablasCaja As DataTableReader
        ' The table name is pasted straight into the SQL, so sTabla must be a bare identifier. A
        ' row read here means the table both exists and holds data.
        drTablasCaja = bdLoc.ConsultaBD_DataTableReader("SELECT * FROM " & sTabla & "")
        If drTablasCaja.Read Then

        Else ' Si no existe se crea la tabla
            ' Ahora las creamos en la base de datos
            Dim drCrear As DataTableReader = bdLoc.ConsultaBD_DataTableReader("SELECT * FROM " & sTabla & "")
        End If
        drTablasCaja.Close()
    End Sub

    ''' <summary>
    ''' Retries without any delay and returns silently whether or not the table appeared. Or does
    ''' not short-circuit, so when the table never shows up TableExists runs six times: once each
    ''' for lR from 0 to 5.
    ''' </summary>
    Public Sub WaitForTable(ByVal bdLoc As Utilidades.ConexionBD, ByVal sTabla As String)
        Dim lR As Long = 0
        Do Until TableExists(bdLoc, sTabla) Or lR = 5
            lR = lR + 1
        Loop
    End Sub

    ''' <summary>
    ''' Returns True only if the query yields a row, and closes the reader before returning.
    ''' </summary>
    Public Function TableExists(ByVal bdLoc As Utilidades.ConexionBD, ByVal sTabla As String) As Boolean
        Dim bExiste As Boolean
        Dim drCampos As DataTableReader

        Dim sSQL As String = "SELECT " & sTabla & " FROM "

        drCampos = bdLoc.ConsultaBD_DataTableReader(sSQL)
        bExiste = vbFalse
        If drCampos.Read Then
            bExiste = vbTrue
        End If
        drCampos.Close()

        Return bExiste
    End Function

    ''' <summary>
    ''' Passes the table name inside the condition argument of Update_BD_Local on the given
    ''' connection.
    ''' </summary>
    Public Sub RegisterTable(ByVal bdLoc As Utilidades.ConexionBD, ByVal sTabla As String)
        bdLoc.Update_BD_Local("", "", "", vbFalse, "" & sTabla & "", False, "", "", "", 0)
    End Sub

    ''' <summary>
    ''' Has the same argument layout as RegisterTable.
    ''' </summary>
    Public Sub UnregisterTable(ByVal bdLoc As Utilidades.ConexionBD, ByVal sTabla As String)
        bdLoc.Update_BD_Local("", "", "", vbFalse, "" & sTabla & "", False, "", "", "", 0)
    End Sub

    ''' <summary>
    ''' Does nothing when sValor is empty. Otherwise it reads a path and a counter with a query
    ''' keyed by BackupIntervalDays. If both are usable, it saves a record built from sValor, the
    ''' path and the counter, points ExportFolder at the path plus the formatted counter, and stores
    ''' the counter plus one. For example, a counter of 7 names the folder after 7 and saves 8.
    ''' </summary>
    Public Sub SaveRecordSnapshot(ByVal sValor As String)
        Dim drDatos As DataTableReader
        Dim sRuta As String
        Dim lNumero As Long
        Dim sSQL As String
        If sValor <> "" Then
            drDatos = Database.ConsultaBD_DataTableReader("" & BackupIntervalDays)
            If drDatos.Read Then
                ' IIf evaluates both branches, so the column is read even when it holds DBNull; in
                ' that case the fallback value is the one kept.
                sRuta = IIf(IsDBNull(drDatos("")), "", drDatos(""))
                lNumero = IIf(IsDBNull(drDatos("")), 0, drDatos(""))
            End If
            drDatos.Close()
            ' If no row was read, lNumero stays 0, so this test fails and nothing is written or
            ' incremented.
            If sRuta <> "" And lNumero > 0 Then
                sSQL = ""
                sSQL = sSQL & "" & sValor & "" & sRuta & Format(lNumero, "") & "" & lNumero & "" & BackupIntervalDays & ""
                Dim iRes As Integer = Database.GrabacionBD(sSQL)
                ExportFolder = sRuta & Format(lNumero, "")
                lNumero = lNumero + 1
                Database.Update_BD_Local("", "" & lNumero & "", "", vbFalse, "" & BackupIntervalDays, False, "", "", "", 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts to Decimal before scaling so that Double binary error cannot lose a cent, and
    ''' Math.Truncate cuts toward zero. For example, 0.29 gives 29 then 0.29, and -2.679 gives -267
    ''' then -2.67.
    ''' </summary>
    Public Function TruncateToTwoDecimals(ByVal dCantidad As Double) As Double

        Return CDbl(Math.Truncate(CDec(dCantidad) * 100D) / 100D)

    End Function

    Public Function RecordExistsForValue(ByVal sValor As String, ByVal bMarca As Boolean) As Boolean
        Dim bExiste As Boolean = vbFalse
        ' bMarca becomes 1 or 0 before it is concatenated.
        Dim sSQL As String = "" & IIf(bMarca, 1, 0) & "" & sValor
        Dim drDatos As DataTableReader = Database.ConsultaBD_DataTableReader(sSQL)
        If drDatos.Read Then bExiste = vbTrue
        drDatos.Close()
        Return bExiste
    End Function

    Public Function RecordExistsWithFlag(ByVal bdLoc As Utilidades.ConexionBD, ByVal sValor As String, ByVal bMarca As Boolean) As Boolean
        Dim bExiste As Boolean = vbFalse
        ' Unlike RecordExistsForValue, bMarca is concatenated as the text True or False, and the
        ' query runs on the passed connection.
        Dim sSQL As String = "" & bMarca & "" & sValor
        Dim drDatos As DataTableReader = bdLoc.ConsultaBD_DataTableReader(sSQL)
        If drDatos.Read Then bExiste = vbTrue
        drDatos.Close()
        Return bExiste
    End Function

    ''' <summary>
    ''' Read-only holder whose fields are all set once in the constructor. Building one queries the
    ''' database through LoadReportTable.
    ''' </summary>
    Public Class CustomerRecord
        Private _recordId As Long
        Private _title As String
        Private _description As String
        Private _filter As String
        Private _isEnabled As Boolean
        Private _amount As Double
        Private _value As Object
        Private _total As Double

        Public Sub New(ByVal cnn As OleDbConnection, ByVal dbLoc As Utilidades.ConexionBD, ByVal lRecordId As Long, ByVal sTitle As String, ByVal sDescription As String, ByVal sFilter As String, ByVal bIsEnabled As Boolean, ByVal dAmount As Double, ByVal dTotal As Double)
            _recordId = lRecordId
            _title = sTitle
            _description = sDescription
            _filter = sFilter
            _isEnabled = bIsEnabled
            _amount = dAmount
            ' OleDbDataAdapter.Fill opens cnn itself when it is closed and restores its state
            ' afterwards, so the caller may pass cnn closed.
            _value = LoadReportTable(cnn, dbLoc, lRecordId)
            _total = dTotal
        End Sub

        Public ReadOnly Property Id As Long
            Get
                Return _recordId
            End Get
        End Property

        Public ReadOnly Property Title As String
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return _description
            End Get
        End Property

        Public ReadOnly Property Filter As String
            Get
                Return _filter
            End Get
        End Property

        Public ReadOnly Property IsEnabled As Boolean
            Get
                Return _isEnabled
            End Get
        End Property

        Public ReadOnly Property Amount As Double
            Get
                Return _amount
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return _value
            End Get
        End Property

        Public ReadOnly Property Total As Double
            Get
                Return _total
            End Get
        End Property

        ''' <summary>
        ''' Fills three separate DataSets from queries keyed by lRecordId, then merges the second
        ''' and third into the first with preserveChanges False and MissingSchemaAction.Add. Any
        ''' columns or tables missing from the first set are therefore added instead of dropped.
        ''' </summary>
        Private Function LoadReportTable(ByVal cnn As OleDbConnection, ByVal dbLoc As Utilidades.ConexionBD, ByVal lRecordId As Long) As Object
            Dim sSQL As String = ""
            Dim sAux As String = ""
            sSQL = "" & lRecordId & ""
            Dim daDatos As OleDbDataAdapter
            Dim dsDatos As New DataSet
            daDatos = New OleDbDataAdapter(sSQL, cnn)
            dsDatos.Reset()
            Dim iFilas As Integer = daDatos.Fill(dsDatos, "")
            sSQL = "" & lRecordId & ""
            Dim daDatos2 As OleDbDataAdapter
            Dim dsDatos2 As New DataSet
            daDatos2 = New OleDbDataAdapter(sSQL, cnn)
            dsDatos2.Reset()
            Dim iFilas2 As Integer = daDatos2.Fill(dsDatos2, "")
            dsDatos.Merge(dsDatos2, False, MissingSchemaAction.Add)
            sSQL = "" & lRecordId & ""
            Dim daDatos3 As OleDbDataAdapter
            Dim dsDatos3 As New DataSet
            daDatos3 = New OleDbDataAdapter(sSQL, cnn)
            dsDatos3.Reset()
            Dim iFilas3 As Integer = daDatos3.Fill(dsDatos3, "")
            dsDatos.Merge(dsDatos3, False, MissingSchemaAction.Add)
            ' The sort is applied only to DefaultView, so the returned table keeps its rows in
            ' fill order unless the caller reads through the view. The result is typed Object, so
            ' callers must cast it.
            dsDatos.Tables("").DefaultView.Sort = ""
            Return dsDatos.Tables("")
        End Function
    End Class

End Module
End Namespace
