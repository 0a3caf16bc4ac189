' Main configuration form of a point-of-sale program. Both constructors build `_combinedPath`,
' open the report connection, read the database name and call `lanzarPrincipal`; the `Load`
' handler then wraps `_connection` in a fresh `ConexionBD`, builds the utilities object, reads the
' licence type, picks a logo and calls `PantallaInicial`. The two loaders read one row each and
' leave their results in shared fields: `Cargaridentificacionregional` sets the fiscal identity
' and `CargarDatosMigracion` sets the migration mode and key.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Utilidades
Imports LocucionVoz
Imports BotonAyuda
Imports Avisos
Imports ConfRegional
Imports Incidencias
Imports Ticket
Imports CopiaSeguridad
Imports CambioIdiomas
Imports Retiradas
Imports Precios
Imports PermisosUsuarios
Imports Visor
Imports FacturacionElectronicaPV
Imports CodigoBarras
Imports CodigoQR
Imports Helpers

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each flag starts as a table lookup compared with zero. `CargarDatosMigracion` overwrites
    ''' `_localMode` and `_configKey`.
    ''' </summary>
    Dim _localMode As Boolean = NumberTable.GetNumber(17236) <> 0
    Dim _configKey As String = ""
    Dim _pendingText As String = ""
    Dim _isEditMode As Boolean = NumberTable.GetNumber(17240) <> 0
    Dim _canEdit As Boolean = NumberTable.GetNumber(17244) <> 0
    Dim _customerCode As String = ""

    Public venderConBalanza As Boolean = NumberTable.GetNumber(17248) <> 0
    Public codigoean13 As Boolean = NumberTable.GetNumber(17252) <> 0
    Public codigoean13_nuevo As Boolean = NumberTable.GetNumber(17256) <> 0
    Public codigocode128 As Boolean = NumberTable.GetNumber(17260) <> 0

    ''' <summary>
    ''' This is only a starting value. `Cargaridentificacionregional` replaces it, and clears
    ''' `_fiscalName`, once a row is read.
    ''' </summary>
    Dim _fiscalId As String = StringTable.GetString(63681)
    Dim _fiscalName As String = ""

    Dim _correctiveInvoices As Boolean = NumberTable.GetNumber(17264) <> 0
    Dim _ticketBai As Boolean = NumberTable.GetNumber(17268) <> 0
    Dim _firstInvoiceNumber As Long = NumberTable.GetNumber(17272)
    Dim _vatIncluded As Boolean = NumberTable.GetNumber(17276) <> 0
    Dim _veriFactu As Boolean = NumberTable.GetNumber(17280) <> 0

#Region "Parametros Pantalla"
    ''Conexion Bases de Datos
    Dim _initialVariables As New VariablesIniciales()

    ''' <summary>
    ''' The caller owns the connection passed in. `_combinedPath` must be set before
    ''' `AbroConexionInformes`, and `_databaseName` before `lanzarPrincipal`.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        _connection = conexion
        _diskPath = disco
        _companyCode = proc
        Me._combinedPath = _diskPath & _companyCode
        Me._applicationPath = idiomaTrad
        Me._resizer = tamaño

        AbroConexionInformes()
        Me._databaseName = obtenerNombreBD()
        lanzarPrincipal()

        ' The form is translated only when `idiomaTrad` differs from the string-table value.
        If Me._applicationPath <> StringTable.GetString(150) Then
            Me._translator = New Idiomas()
            Me._translator.TraducirFormulario(_connection, Me)
        End If

    End Sub

    ''' <summary>
    ''' Disk path and company code must be loaded first, because `_combinedPath` and `Redimensionar`
    ''' are built from them. The connection is taken from the `ConexionBD` that `AbrirConexion`
    ''' returns.
    ''' </summary>
    Public Sub New()
        ConnectionSettingsLoader.LoadConnectionSettings(_diskPath, _companyCode)
        Me._combinedPath = _diskPath & _companyCode
        AbroConexionInformes()
        _database = ConexionBD.AbrirConexion()
        _connection = _database._conexion
        Me._resizer = New Redimensionar(_connection, _diskPath, _companyCode)
        Me._databaseName = obtenerNombreBD()
        lanzarPrincipal()
        InitializeComponent()
    End Sub

    ''Traductor
#End Region

#Region "INICIO"
    Private Sub CloseWithResult(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        ' The result is set before `Close` so the caller of `ShowDialog` receives it.
        DialogResult = CType(NumberTable.GetNumber(11276), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This replaces any `_database` set in the constructor with a new wrapper over the same
        ' `_connection`. `Utilidades1` needs it, so it comes first.
        _database = New ConexionBD(_connection)
        _utilities = New Utilidades1(_database, _diskPath, _companyCode, Me._databaseName, Application.StartupPath)
        _accessLevel = _utilities.ObtenerTipoLic()
        ' The two name checks are independent. If the name contains both strings, the second logo
        ' wins.
        If Me._databaseName.Contains(StringTable.GetString(12887)) Then
            piclogo.Image = Me.TpvPicture.Image
            piclogo.ErrorImage = Me.TpvPicture.Image
        End If
        If Me._databaseName.Contains(StringTable.GetString(21946)) Then
            piclogo.Image = Me.PicGrati.Image
            piclogo.ErrorImage = Me.PicGrati.Image
        End If
        PantallaInicial()
    End Sub

#End Region
#Region "DATOS MIGRACION"
    ''' <summary>
    ''' Only the first row is read. A null identifier falls back to a default string. With no row at
    ''' all, the default is used and `_fiscalName` keeps its previous value. The label is refreshed
    ''' in every case.
    ''' </summary>
    Public Sub Cargaridentificacionregional()
        Dim tableReader As DataTableReader
        tableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(21748))
        If tableReader.Read() Then
            _fiscalId = IIf(IsDBNull(tableReader.Item(StringTable.GetString(21875))), StringTable.GetString(21918), tableReader.Item(StringTable.GetString(21875)))
            _fiscalName = IIf(IsDBNull(tableReader.Item(StringTable.GetString(21933))), "", tableReader.Item(StringTable.GetString(21933)))
        Else
            _fiscalId = StringTable.GetString(21918)
        End If
        tableReader.Close()

        lblIdFiscal.Text = _fiscalId
    End Sub

    ''' <summary>
    ''' The mode and key are reset before the query. With no row, or a mode value matching none of
    ''' the cases below, these reset values stand.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        _configKey = ""
        _localMode = NumberTable.GetNumber(11244) <> 0
        Dim tableReader As DataTableReader
        tableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(18427))
        If tableReader.Read() Then
            ' A null mode column gives its own lookup mode and an empty key.
            If IsDBNull(tableReader.Item(StringTable.GetString(18520))) Then
                _localMode = NumberTable.GetNumber(11248) <> 0
                _configKey = ""
            Else
                ' The three comparisons are separate `If` blocks, so at most one matches a given
                ' value. Both named modes read the key from a second column, and a null key
                ' becomes an empty string.
                If tableReader.Item(StringTable.GetString(18520)) = "" Then
                    _localMode = NumberTable.GetNumber(11256) <> 0
                    _configKey = ""
                End If
                If tableReader.Item(StringTable.GetString(18520)) = StringTable.GetString(18543) Then
                    _localMode = NumberTable.GetNumber(11264) <> 0
                    _configKey = IIf(IsDBNull(tableReader.Item(StringTable.GetString(18546))), "", tableReader.Item(StringTable.GetString(18546)))
                End If
                If tableReader.Item(StringTable.GetString(18520)) = StringTable.GetString(18571) Then
                    _localMode = NumberTable.GetNumber(11272) <> 0
                    _configKey = IIf(IsDBNull(tableReader.Item(StringTable.GetString(18546))), "", tableReader.Item(StringTable.GetString(18546)))
                End If
            End If
        End If
        ' The reader is closed on every path, whether or not a row was found.
        tableReader.Close()
    End Sub

#End Region

End Class
