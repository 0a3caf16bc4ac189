' Sets up the client-management form by opening or receiving a database connection, preparing the
' reports connection, resolving the working database name and starting the translated main screen.
' When the connection string contains "facelec" or "premium", the language flag and date format
' are switched. On Load, the database wrapper and license helper are rebuilt and the
' configuration-driven state is read. The client grid is then filled and a client is shown. When a
' client code was passed in, the grid is searched for it and the found client is shown.
Imports Utilidades
Imports PanelTactil
Imports App.Reports

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


#Region "Declaraciones"
    ''' <summary>
    ''' Declared WithEvents so handlers elsewhere in the partial class can attach to it with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' Each flag comes from a numeric lookup entry compared with zero, so any non-zero entry gives
    ''' True.
    ''' </summary>
    Private _isFormLoaded As Boolean = IntConstants.Lookup(10584) <> 0
    Private _isDirty As Boolean = IntConstants.Lookup(10588) <> 0
    Private _allowDeposit As Boolean = IntConstants.Lookup(10592) <> 0
    Private _clientesData As New DataSet
    Private _migracionCliente As Boolean = IntConstants.Lookup(10596) <> 0
    Private _nomTiendaCliente As String = ""
    ''' <summary>
    ''' CargarDatosIniciales replaces this with the empresa table's CodigoCliente when that query
    ''' returns a row.
    ''' </summary>
    Private _currentClientCode As Long = IntConstants.Lookup(10600)
    Private _lastSearchText As String = ""
    Private _canModify As Boolean = IntConstants.Lookup(10604) <> 0
    Private _hasPendingChanges As Boolean = IntConstants.Lookup(10608) <> 0
    Private _currentRecordKey As String = ""
    ''' <summary>
    ''' Cargaridentificacionregional falls back to this same string entry.
    ''' </summary>
    Private _identificacionRegional As String = StringTable.Lookup(1331)
    Private _initialVariables As New VariablesIniciales
    ''' <summary>
    ''' Each constructor replaces this with another string entry when the connection string matches.
    ''' </summary>
    Private _dateFormat As String = StringTable.Lookup(20932)
    Private _isLanguageLoaded As Boolean = IntConstants.Lookup(10612) <> 0

#End Region

#Region "Contructor y Load"

    ''' <summary>
    ''' Fills _discoName and _licenseOwner through the call, then opens its own connection and
    ''' builds the resizer from those identifiers.
    ''' </summary>
    Sub New()
        ObtenerDisco_Procesador(_discoName, _licenseOwner)
        _originalText = _discoName & _licenseOwner

        'Abrimos la ruta de bases de datos para los informes
        AbroConexionInformes()

        _database = ConexionBD.AbrirConexion
        _accessConnection = _database._conexion

        _launchArgs = obtenerNombreBD()

        _resizer = New Redimensionar(_accessConnection, _discoName, _licenseOwner)

        lanzarPrincipal()
        ApplyTranslation()

        ' LCase makes the match case-insensitive, and Or evaluates both Contains calls. Each
        ' constructor reads its own lookup entry for the flag.
        If LCase(_database._conexion.ConnectionString).Contains("facelec") Or LCase(_database._conexion.ConnectionString).Contains("premium") Then
            _isLanguageLoaded = IntConstants.Lookup(10692) <> 0
            _dateFormat = StringTable.Lookup(20953)
        End If

    End Sub

    ''' <summary>
    ''' Reuses the caller's connection, identifiers, resizer and translation text. The client to
    ''' show comes from a lookup entry, not from the caller.
    ''' </summary>
    Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)
        _accessConnection = conexion
        _database = New ConexionBD(_accessConnection)
        ' Inicialización de disco y proc
        _discoName = disco
        _licenseOwner = proc
        _resizer = tamaño
        _alertText = idiomaTrad
        _originalText = _discoName & _licenseOwner

        'Abrimos la ruta de bases de datos para los informes
        AbroConexionInformes()

        _launchArgs = obtenerNombreBD()

        lanzarPrincipal()
        ApplyTranslation()
        _codigoClienteMostrar = IntConstants.Lookup(10616)

        If LCase(_database._conexion.ConnectionString).Contains("facelec") Or LCase(_database._conexion.ConnectionString).Contains("premium") Then
            _isLanguageLoaded = IntConstants.Lookup(10620) <> 0
            _dateFormat = StringTable.Lookup(20953)
        End If

    End Sub

    ''' <summary>
    ''' Same as the previous constructor, but it keeps the caller's client code, which OnFormLoad
    ''' opens when it is above zero.
    ''' </summary>
    Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String, _codigocliente_mostrar As Long)

        _accessConnection = conexion
        _database = New ConexionBD(_accessConnection)

        ' Inicialización de disco y proc
        _discoName = disco
        _licenseOwner = proc
        _resizer = tamaño
        _alertText = idiomaTrad
        _originalText = _discoName & _licenseOwner

        'Abrimos la ruta de bases de datos para los informes
        AbroConexionInformes()

        _launchArgs = obtenerNombreBD()

        lanzarPrincipal()
        ApplyTranslation()
        _codigoClienteMostrar = _codigocliente_mostrar

        If LCase(_database._conexion.ConnectionString).Contains("facelec") Or LCase(_database._conexion.ConnectionString).Contains("premium") Then
            _isLanguageLoaded = IntConstants.Lookup(10656) <> 0
            _dateFormat = StringTable.Lookup(20953)
        End If


    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        _instance = Nothing
        Me.Close()
    End Sub

    '/////////////////////////
    'Load
    '/////////////////////////
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load

        ' Replaces the wrapper made in the constructor with a new one over the same connection,
        ' then builds the license helper from the identifiers, database name and startup path.
        _database = New ConexionBD(_accessConnection)
        _license = New Utilidades1(_database, _discoName, _licenseOwner, _launchArgs, Application.StartupPath)

        ' Migration data must load before the client search below, because that search reads
        ' _nomTiendaCliente.
        CargarDatosMigracion()
        CargarDatosIniciales()

        Cargaridentificacionregional()

        ApplyMenuVisibility()

        cargarGridClientes()
        MostrarCliente()

        'linea para permitir abrir la ficha de cliente desde mesa
        If _codigoClienteMostrar > 0 Then

            Dim columnas = _codigoClienteMostrar

            ' Searches grid_Clientes for the code, using the store name, "ClienteFull" and a
            ' string-table entry. The second MostrarCliente then shows the row the search
            ' selected, not the default one.
            BuscarEnGrid(columnas, _
                        _nomTiendaCliente, _
                         "ClienteFull", _
                         StringTable.Lookup(36293), _
                         Me.grid_Clientes)


            MostrarCliente()


        End If
        ' Runs last, so Frame4's visibility is set by the launch database name after the grid is
        ' filled.
        DataHelpers.SetPanelVisibilityByText(_launchArgs, Frame4)
    End Sub

    Sub CargarDatosMigracion()

        '''aqui lo modificamos por si nos trae datos de Facelec'''
        _nomTiendaCliente = ""
        ' These values are reset first, so if Configuracion has no row they stay at their
        ' defaults.
        _migracionCliente = IntConstants.Lookup(6740) <> 0

        Dim dataread As DataTableReader = _database.ConsultaBD_DataTableReader("select data, Premium from Configuracion")
        If dataread.Read Then
            ' Data may be DBNull, "", "S" or "N", and each case takes its own flag entry. Any
            ' other value leaves the reset values. For "S" or "N", the store name is read from the
            ' column named by a string-table entry.
            If IsDBNull(dataread!Data) Then
                _migracionCliente = IntConstants.Lookup(6744) <> 0
                _nomTiendaCliente = ""
            Else
                If dataread!Data = "" Then
                    _migracionCliente = IntConstants.Lookup(6752) <> 0
                    _nomTiendaCliente = ""
                End If
                If dataread!Data = "S" Then
                    _migracionCliente = IntConstants.Lookup(6760) <> 0
                    _nomTiendaCliente = CStr(dataread(StringTable.Lookup(3048)))
                End If
                If dataread!Data = "N" Then
                    _migracionCliente = IntConstants.Lookup(6768) <> 0
                    _nomTiendaCliente = CStr(dataread(StringTable.Lookup(3048)))
                End If
            End If
        End If

    End Sub


#Region "Sub y Funciones"
    ''' <summary>
    ''' Reads only the first Configuracion row; with no row, the flags keep their field defaults.
    ''' </summary>
    Sub CargarDatosIniciales()

        Dim dataread As DataTableReader
        dataread = _database.ConsultaBD_DataTableReader("SELECT * FROM Configuracion")
        If dataread.Read Then
            ' The flag becomes True only when the column equals the lookup value.
            _allowDeposit = _
                IIf(dataread!DescontarAmortizaciones = IntConstants.Lookup(6776), True, False)
            _isDirty = IIf(dataread!AlbaranSinStock = IntConstants.Lookup(6792), True, False)
        End If

        ' Builds a three-part name, so with _launchArgs = "Tienda1" the query becomes "select
        ' CodigoCliente from  Tienda1.dbo.empresa".
        dataread = _database.ConsultaBD_DataTableReader("select CodigoCliente from  " & _launchArgs & ".dbo.empresa")
        If dataread.Read Then
            _currentClientCode = dataread!codigocliente
        End If

    End Sub
    '/////////////////////////////////////////////////////////////
    'Cargamos la identificacion regional del cliente.
    '////////////////////////////////////////////////////////////
    Sub Cargaridentificacionregional()
        Dim dataread As DataTableReader
        dataread = _database.ConsultaBD_DataTableReader("Select identificacionregional from informacionalimentaria")
        If dataread.Read Then
            ' A DBNull column is replaced by the default string entry.
            _identificacionRegional = IIf(IsDBNull(dataread!identificacionregional), StringTable.Lookup(1331), dataread!identificacionregional)
        Else
            _identificacionRegional = StringTable.Lookup(1331)
        End If
        dataread.Close()
        ' A value whose length equals the lookup entry is also replaced by the default before it
        ' reaches Label22.
        If _identificacionRegional.Length = IntConstants.Lookup(6808) Then
            _identificacionRegional = StringTable.Lookup(1331)
        End If
        Label22.Text = _identificacionRegional
    End Sub


    Sub cargarGridClientes()

        Dim catalago As String

        ' The query text comes from the string table, and the resulting DataTable is bound
        ' directly to the grid.
        catalago = StringTable.Lookup(36306)
        ' Obtenemos el dataset
        Dim dt As DataTable
        dt = _database.ConsultaBD_DataTable(catalago)
        Me.grid_Clientes.DataSource = dt

        '' Hacemos invisibles las columnas del DataGrid
        For a As Integer = IntConstants.Lookup(6816) To grid_Clientes.Columns.Count - IntConstants.Lookup(6812) Step IntConstants.Lookup(6852)
            grid_Clientes.Columns(a).Visible = IntConstants.Lookup(6820) <> 0
            If LCase(Me.grid_Clientes.Columns(a).Name) = StringTable.Lookup(21525) Or LCase(Me.grid_Clientes.Columns(a).Name) = StringTable.Lookup(21469) Or LCase(Me.grid_Clientes.Columns(a).Name) = StringTable.Lookup(21482) Then
                grid_Clientes.Columns(a).Visible = IntConstants.Lookup(6848) <> 0
            End If
        Next a

    End Sub
    Private Sub OnHelpClick(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        Dim tituloAyuda As String = ""
        ' The comparison is with a single space. When _launchArgs is " ", the title stays empty;
        ' when it is "Demo", the title is "Ayudastactil/Demo".
        If _launchArgs <> " " Then

            tituloAyuda = "Ayudastactil/" & _launchArgs

        End If

        ' " - Produccion" is removed (case-sensitive) before lowercasing, so the title "Clientes -
        ' Produccion" opens "\Ayuda\clientes\clientes.pdf".
        _resizer.AbrirAyuda(tituloAyuda, Application.StartupPath & "\Ayuda\clientes\" & LCase(Replace(Me.lblTitulo.Text, " - Produccion", "")) & ".pdf")
    End Sub


    Private Sub OnRegionalConfigClick(sender As Object, e As EventArgs) Handles Bandera.Click
        ' Opens the regional settings form with the same connection, identifiers, resizer and
        ' translation text. Show returns at once, so this form stays usable.
        Dim cambioidioma = New ConfRegional.frm_Principal(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText)
        cambioidioma.Show()
    End Sub

#End Region


#End Region

End Class
