' Sets up a form that lists services and lets the user step through them. Both constructors store
' a connection, two data-source parts, a resizer and a section code, then join the two parts into
' _displayFormat, which is later used as the Hotel key in SQL. The parameterless constructor works
' these values out itself and creates its own resizer. On Load, the form builds the database
' wrapper, then PantallaInicial reads settings from dbo_Hoteles and dbo_Config_Windows and fills
' the grid from Servicios. The four navigation buttons move the grid's current cell within bounds
' and then call MostrarServicio so the detail fields follow the grid.
Imports System.Data.OleDb

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Dim _isDirty As Boolean = False
    Dim _priceIncludesTax As Boolean = False
    Dim _applyTbeFactor As Boolean = False
    Dim _rateDecimals As Integer = 0
    Dim _dataSet As New DataSet
    Dim _migration As Boolean = False
    Dim _storeName As String = ""
    ''' <summary>
    ''' Highest Itm in Tarifas for this Hotel with Control=2, or 0 when there is none; set in
    ''' CargarDatosIniciales.
    ''' </summary>
    Dim _currentRecordId As Long = 0
    Dim _serviceName As String = ""
    Dim _canModify As Boolean = False
    Dim _isEditing2 As Boolean = False
    Dim _languageCode As String = ""
    Dim _currentFilter As String = 0
    ''' <summary>
    ''' Bound to the same DataTable as grid_Servicios in cargarGridServicios.
    ''' </summary>
    Dim _bindingSource As BindingSource = New BindingSource
    Dim _initialVariables As New Utilidades.VariablesIniciales

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)

        _oleDbConnection = conexion
        _dataSourceName = disco
        _backupPath = proc
        _formResizer = tamaño
        _sectionCode = idiomaTrad

        ' String concatenation, not addition: parts "12" and "34" give "1234", which
        ' CargarDatosIniciales puts unquoted into its Tarifas query.
        _displayFormat = _dataSourceName + _backupPath

        AbroConexionInformes()

        _statusMessage = obtenerNombreBD()

        lanzarPrincipal()

        ApplyTranslationIfNeeded()

    End Sub

    Public Sub New()

        ' Unlike the other constructor, this one gets the two parts from ObtenerDisco_Procesador
        ' instead of from the caller.
        ObtenerDisco_Procesador(_dataSourceName, _backupPath)

        _displayFormat = _dataSourceName + _backupPath

        AbroConexionInformes()

        ' SelectDatabaseFile runs before obtenerNombreBD, so the name stored in _statusMessage
        ' comes after the file choice.
        SelectDatabaseFile()

        _statusMessage = obtenerNombreBD()

        _formResizer = New Utilidades.Redimensionar(_oleDbConnection, _dataSourceName, _backupPath)

        lanzarPrincipal()

        ApplyTranslationIfNeeded()

    End Sub

    ''' <summary>
    ''' Null or empty SQLServer sets _migration with no store name. "False" clears it and "True" sets it,
    ''' both taking NombreBDAgora. Any other text, or no row at all, leaves False and "".
    ''' </summary>
    Sub CargarDatosMigracion()
        Dim dra As DataTableReader
        ' Defaults are reset first, so a table with no rows leaves _migration False and _storeName
        ' empty.
        _storeName = ""
        _migration = False
        dra = _dbConnection.ConsultaBD_DataTableReader("SELECT SQLServer, NombreBDAgora FROM dbo_Hoteles")
        ' Only the first row of dbo_Hoteles is looked at.
        If dra.Read = True Then
            Select Case IsDBNull(dra.Item("SQLServer"))
                Case True
                    _migration = True
                    _storeName = ""
                Case False
                    If dra.Item("SQLServer") = "" Then
                        _migration = True
                        _storeName = ""
                    End If
                    If dra.Item("SQLServer") = "False" Then
                        _migration = False
                        _storeName = dra.Item("NombreBDAgora")
                    End If
                    If dra.Item("SQLServer") = "True" Then
                        _migration = True
                        _storeName = dra.Item("NombreBDAgora")
                    End If
            End Select
        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        ' Clears _activeInstance so it no longer points to this form once it closes.
        _activeInstance = Nothing
        Me.Close()
    End Sub

    Private Sub frm_Principal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The wrapper has to exist before PantallaInicial, because CargarDatosMigracion and
        ' CargarDatosIniciales query through _dbConnection.
        _dbConnection = New Utilidades.ConexionBD(_oleDbConnection)
        _licenseService = New Utilidades.Utilidades1(_dbConnection, _dataSourceName, _backupPath, _statusMessage, Application.StartupPath)

        PantallaInicial()

    End Sub

    Public Sub PantallaInicial()

        LocucionVozMini1.ColorFondoBoton = _colorizer.ObtenerColor_Barras
        _borderColor = _colorizer.ObtenerColor_MarcoBoton

        CargarDatosMigracion()

        ' Must run before the _isHotel test below, because it sets _isHotel from
        ' dbo_Config_Windows.
        CargarDatosIniciales()

        LoadSectionPanels()

        cargarGridServicios()

        ' Runs after the grid is filled, so it shows the row the grid starts on.
        MostrarServicio()
        If _isHotel = True Then
            Label8.Visible = True
            txtSegundoImpuesto.Visible = True
            Label7.Visible = True
        Else
            Label8.Visible = False
            txtSegundoImpuesto.Visible = False
            Label7.Visible = False
        End If

        ' Frame4 is only ever made visible here; if the database name does not contain the text,
        ' it keeps its designer state.
        If _statusMessage.Contains("Evrolio") = True Then
            Frame4.Visible = True
        End If

    End Sub

    Sub CargarDatosIniciales()

        Dim dra As DataTableReader

        dra = _dbConnection.ConsultaBD_DataTableReader("SELECT AplicarFactorTBE, PrecioconIVAporDefecto, NumeroDecimalesTarifa FROM dbo_Hoteles")

        If dra.Read = True Then

            ' Only the stored value 2 turns the TBE factor on; any other value turns it off.
            _applyTbeFactor = IIf(dra.Item("AplicarFactorTBE") = 2, True, False)
            ' Likewise, only the value 3 means prices include tax by default.
            _priceIncludesTax = IIf(dra.Item("PrecioconIVAporDefecto") = 3, True, False)
            ' A null decimal count becomes 0.
            _rateDecimals = IIf(IsDBNull(dra.Item("NumeroDecimalesTarifa")) = True, 0, dra.Item("NumeroDecimalesTarifa"))

        End If

        dra = _dbConnection.ConsultaBD_DataTableReader("SELECT EsHotel, CodigoFiltro FROM dbo_Config_Windows")

        If dra.Read = True Then

            _isHotel = dra.Item("EsHotel")

            ' A null CodigoFiltro is replaced by the fixed text "-12345".
            _filterCode = IIf(IsDBNull(dra.Item("CodigoFiltro")), "-12345", dra.Item("CodigoFiltro"))

        End If

        ' Max returns one row even when nothing matches, with a null MaxItm, and that null is
        ' turned into 0 below.
        dra = _dbConnection.ConsultaBD_DataTableReader("SELECT Max(Itm) AS MaxItm FROM Tarifas WHERE (Hotel=" & _displayFormat & ") AND (Control=2)")

        If dra.Read() = True Then

            _currentRecordId = IIf(IsDBNull(dra.Item("MaxItm")), 0, dra.Item("MaxItm"))

        End If

    End Sub


    Sub cargarGridServicios()

        Const nombreTabla As String = "Servicios"
        Dim strsql As String
        Dim adapter As OleDbDataAdapter
        Dim lngResultados As Int32
        Dim i As Int32

        strsql = "SELECT * FROM " & nombreTabla

        adapter = New OleDbDataAdapter(strsql, _oleDbConnection)

        ' Reset drops the earlier table and schema, so calling this again does not add duplicate
        ' rows or clash with old columns.
        _dataSet.Reset()

        lngResultados = adapter.Fill(_dataSet, nombreTabla)

        grid_Servicios.DataSource = _dataSet.Tables(nombreTabla)
        _bindingSource.DataSource = _dataSet.Tables(nombreTabla)

        With grid_Servicios
            ' Every column is made visible first, then hotel, traduccion and bloqueado are hidden;
            ' the name test ignores case.
            For i = 0 To .Columns.Count - 1
                .Columns(i).Visible = True
                If (LCase(.Columns(i).Name) = "hotel" Or LCase(.Columns(i).Name) = "traduccion" Or LCase(.Columns(i).Name) = "bloqueado") = True Then .Columns(i).Visible = False
            Next
        End With

    End Sub

    Private Sub cmd_Ayuda_Principal_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Ayuda.Click

        Dim strAyudaHelpProv As String = ""

        If _statusMessage = "Obnovik" Then

            strAyudaHelpProv = "HelpObnovik"

        End If

        ' A title such as "Mis Servicios" becomes the path ...\Ayuda\misserviciosPrincipal. The
        ' provider name is empty unless the database name is exactly "Obnovik".
        _formResizer.AbrirAyuda(strAyudaHelpProv, Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & "Principal")


    End Sub

    Private Sub Bandera_Click(sender As System.Object, e As System.EventArgs) Handles Bandera.Click

        ' Opens the regional-settings form without blocking, passing on this form's connection,
        ' data-source parts, resizer and section code.
        Dim frmBandera As New ConfRegional.frm_Principal(_oleDbConnection, _dataSourceName, _backupPath, _formResizer, _sectionCode)

        frmBandera.Show()

    End Sub

    Private Sub cmdSiguiente_Click(sender As System.Object, e As System.EventArgs) Handles cmdSiguiente.Click
        Dim intNumReg As Int64

        ' An empty grid is left alone, since Rows(intNumReg) below would fail.
        If grid_Servicios.RowCount > 0 Then
            If grid_Servicios.CurrentRow Is Nothing Then
                intNumReg = 0
            Else
                intNumReg = grid_Servicios.CurrentRow.Index + 1
            End If
            ' Stops at the last row: with 5 rows and the current index 4, the next index 5 is set
            ' back to 4.
            If intNumReg < grid_Servicios.Rows.Count = False Then
                intNumReg = grid_Servicios.Rows.Count - 1
            End If
            grid_Servicios.ClearSelection()
            ' Setting CurrentCell on the cgcNombreServicio column moves the current row;
            ' MostrarServicio then reads that row.
            grid_Servicios.CurrentCell = grid_Servicios.Rows(intNumReg).Cells("cgcNombreServicio")
            grid_Servicios.Refresh()
            MostrarServicio()
        End If
    End Sub

    Private Sub cmdUltimo_Click(sender As System.Object, e As System.EventArgs) Handles cmdUltimo.Click

        If grid_Servicios.RowCount > 0 Then
            grid_Servicios.ClearSelection()
            ' Moves to the last row; RowCount has already been checked to be above zero.
            grid_Servicios.CurrentCell = grid_Servicios.Rows(grid_Servicios.RowCount - 1).Cells("cgcNombreServicio")
            grid_Servicios.Refresh()
            MostrarServicio()
        End If

    End Sub

    Private Sub cmdAnterior_Click(sender As System.Object, e As System.EventArgs) Handles cmdAnterior.Click
        Dim intNumReg As Int64

        If grid_Servicios.RowCount > 0 Then
            If grid_Servicios.CurrentRow Is Nothing Then
                intNumReg = 0
            Else
                ' Stops at the first row: from index 0, -1 is raised back to 0.
                intNumReg = grid_Servicios.CurrentRow.Index - 1
                If intNumReg < 0 Then intNumReg = 0
            End If
            grid_Servicios.ClearSelection()
            grid_Servicios.CurrentCell = grid_Servicios.Rows(intNumReg).Cells("cgcNombreServicio")
            grid_Servicios.Refresh()
            MostrarServicio()
        End If
    End Sub

    Private Sub cmdPrimero_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrimero.Click

        If grid_Servicios.RowCount > 0 Then
            grid_Servicios.ClearSelection()
            ' Moves to the first row, if there is one.
            grid_Servicios.CurrentCell = grid_Servicios.Rows(0).Cells("cgcNombreServicio")
            grid_Servicios.Refresh()
            MostrarServicio()
        End If
    End Sub
End Class
