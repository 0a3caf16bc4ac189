' Loads and displays a form for regional settings: document series, decimal places, tax identity,
' time format and three exchange rates. Either constructor prepares the shared database helper,
' colours and language, and the Load event then calls PantallaInicial. PantallaInicial first reads
' the migration flags, then the flags list, then MostrarConfRegional, and finally lays out the
' voice buttons. MostrarConfRegional fills the controls from the first row of each configuration
' table. It inserts default rows for missing currencies and forces two decimals when the stored
' code is "trial".
Imports Utilidades.Modulo_Funciones
Imports Utilidades
Imports Utilidades.RutinasGlobales
Imports System.Data.OleDb

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private _isLoaded As Boolean = False
    Private _isDirty As Boolean = False
    Private _isUpdating As Boolean = False
    Private _maxDecimals As Integer = 2
    Private _dataSet As New DataSet
    Private _isMigrationEnabled As Boolean = False
    Private _companyId As String = ""
    Private _currencyCode As String = ""
    Private _isChangeModeEnabled As Boolean = True
    Private _isReady As Boolean = True
    Private _currencySymbol As String = ""
    Private _languageDisplayName As String = CStr(-1)
    Private _lastTickCount As Long = 0
    Private _reportFilePath As String = ""
    Private _dataBinding As New BindingSource
    Private _initialVariables As New VariablesIniciales

    ''' <summary>
    ''' Builds the form around a connection supplied by the caller. The helpers are created before
    ''' lanzarPrincipal runs, and the form is translated afterwards only when the language code is
    ''' not "es".
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        MyBase.New()

        _mainConnection = conexion
        _database = New ConexionBD(_mainConnection)
        _databaseName = disco
        _pendingStatus = proc
        ' The colour scheme is looked up under "<assembly name>.<form name>", so renaming either
        ' changes which colours are found.
        _colorizer = New Utilidades.Colorear(_mainConnection, disco, proc, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.Name)
        _resizer = tamaño
        _languageCode = idiomaTrad
        ' The help path is the disk and process values joined with nothing in between.
        _helpUrl = disco & proc
        AbroConexionInformes()
        _dbName = obtenerNombreBD()
        lanzarPrincipal()

        If _languageCode <> "es" Then
            _languageSettings = New Utilidades.Idiomas
            _languageSettings.TraducirFormulario(_mainConnection, Me)

        End If

    End Sub
    ''' <summary>
    ''' Builds the form without a supplied connection: the disk and process values come from
    ''' ObtenerDisco_Procesador, and the connection is opened here before the database name is read.
    ''' </summary>
    Public Sub New()
        Call ObtenerDisco_Procesador(_databaseName, _pendingStatus)

        _helpUrl = _databaseName & _pendingStatus
        AbroConexionInformes()
        OpenDatabaseConnection()
        _dbName = obtenerNombreBD()
        lanzarPrincipal()
        LoadLanguageFromDatabase()
    End Sub

    ''' <summary>
    ''' Este procedimiento carga los datos del Registro MINI que nos indica qué campos debemos migrar a la Base de Datos de Informes
    ''' </summary>
    Public Sub CargarDatosMigracion()
        ' Migration stays off with an empty company id unless the first MINI row has "Migrar" or
        ' "Actualizar" in valor. In those two cases valor1 becomes the company id. A null, empty
        ' or any other value leaves the reset from the first line in place.
        Dim rs As DataTableReader

        _companyId = "" : _isMigrationEnabled = False
        rs = _database.ConsultaBD_DataTableReader("select valor, valor1 FROM MINI WHERE tabla= 'Parametros Usuario' AND campo = 'Migrar Datos a Informes'")
        If rs.Read Then
            If IsDBNull(rs.Item("valor")) Then
                _isMigrationEnabled = False : _companyId = ""
            Else
                If rs.Item("valor") = "" Then
                    _isMigrationEnabled = False : _companyId = ""
                End If
                If rs.Item("valor") = "Migrar" Then 'Marcará en Factura los campos checkeados
                    _isMigrationEnabled = True : _companyId = rs.Item("valor1")
                End If
                If rs.Item("valor") = "Actualizar" Then 'Marcará en Factura los campos cuyo Id no exista y añadirá los que no esten checkeados
                    _isMigrationEnabled = True : _companyId = rs.Item("valor1")
                End If
            End If
        End If

    End Sub

    Private Sub ExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        _instance = Nothing
        Me.Close()
    End Sub
    ''' <summary>
    ''' The database helper is rebuilt from _mainConnection at load time, so that connection must be
    ''' set before the form is shown.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _database = New ConexionBD(_mainConnection)
        PantallaInicial()
    End Sub
    ''' <summary>
    ''' Order matters here: the migration data is loaded before MostrarConfRegional because the
    ''' "trial" branch there passes _companyId to Update_BD_Local.
    ''' </summary>
    Public Sub PantallaInicial()
        'No hacemos visible el frame de Busqueda de Facturas
        If _dbName = "Cliente Norte" Or _dbName = "Cliente Sur" Or _dbName = "Cliente Este" Then
            Panel20.Visible = False
        Else
            Panel20.Visible = True
        End If
        'Cargamos los datos de migraciones por si existe varibles cadena migraciones
        CargarDatosMigracion()
        'Llamamos a la funcion para ver que tipo de Banderas hay que meter
        LoadFlags()

        'Mostramos los datos de Configuración Regional
        MostrarConfRegional()

        If _dbName.Contains("Cliente Isla") Then 'Se especifica para este cliente porque así lo ha decidido
            Frame4.Visible = False 'Ocultamos el frame del comprobante comprado
        End If
        panelBanderas.BackColor = Panel5.BackColor
        fr_cabecera.BackColor = _colorizer.ObtenerColor_Barras

        LocucionVozMini1.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        ' Each voice button is placed 15 pixels left of its label. This one shares the label's
        ' top, while the others sit 2 pixels lower.
        LocucionVozMini1.Top = Label9.Top : LocucionVozMini1.Left = Label9.Left - 15

        LocucionVozMini2.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        LocucionVozMini2.Top = Label7.Top + 2 : LocucionVozMini2.Left = Label7.Left - 15

        LocucionVozMini3.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        LocucionVozMini3.Top = Label8.Top + 2 : LocucionVozMini3.Left = Label8.Left - 15

        LocucionVozMini4.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        LocucionVozMini4.Top = Label24.Top + 2 : LocucionVozMini4.Left = Label24.Left - 15

        LocucionVozMini5.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        LocucionVozMini5.Top = Label3.Top + 2 : LocucionVozMini5.Left = Label3.Left - 15

        LocucionVozMini6.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        LocucionVozMini6.Top = Label4.Top + 2 : LocucionVozMini6.Left = Label4.Left - 15

        LocucionVozMini7.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton
        LocucionVozMini7.Top = Label11.Top + 2 : LocucionVozMini7.Left = Label11.Left - 15

    End Sub
    Public Sub MostrarConfRegional()
        Dim rs As DataTableReader
        Dim sql As String

        ' _isReady stays False until every control has been filled, then returns to True at the
        ' end of the method.
        _isReady = False
        'Obtenemos los datos de la configuración regional
        sql = "SELECT * FROM PARAMENTRO_EMPRESA"
        rs = _database.ConsultaBD_DataTableReader(sql)
        ' Each query below reads only its first row; when a table is empty, the control keeps
        ' whatever it showed before.
        If rs.Read Then txtFactInicial.Text = rs.Item("albar_ser")

        sql = "SELECT * FROM ALBARAN_CONF"
        rs = _database.ConsultaBD_DataTableReader(sql)
        If rs.Read Then txtAlbInicial.Text = rs.Item("albar_ser")

        sql = "SELECT * FROM BOLETAS_CONF"
        rs = _database.ConsultaBD_DataTableReader(sql)
        ' Null fields fall back to defaults throughout: series "1" here, "2" decimals, tax name
        ' "I.V.A", fiscal id "1".
        If rs.Read Then txtBoletaInicial.Text = IIf(IsDBNull(rs.Item("albar_ser")), "1", rs.Item("albar_ser"))

        sql = "SELECT * FROM CONFREGIONAL"
        rs = _database.ConsultaBD_DataTableReader(sql)
        If rs.Read Then txtNumDecimales.Text = IIf(IsDBNull(rs.Item("Decimales")) = True, "2", rs.Item("Decimales"))

        sql = "SELECT * FROM Identificador_Fiscal"
        rs = _database.ConsultaBD_DataTableReader(sql)
        If rs.Read Then
            _selectedFlag = New FlagItem(IIf(IsDBNull(rs.Item("Codigo")), "", rs.Item("Codigo")), IIf(IsDBNull(rs.Item("nombre")), "", rs.Item("nombre")))
            ' Selects the "Si" option when impuesto_fijo is True and the "No" option otherwise.
            If rs.Item("impuesto_fijo") = True Then optSi_SegundoImp.Checked = True Else optNo_SegundoImp.Checked = True

            txtNomImpuesto.Text = IIf(IsDBNull(rs.Item("Impuesto")), "I.V.A", rs.Item("Impuesto"))

            txtSimbolo.Text = IIf(IsDBNull(rs.Item("simbolo")), "", rs.Item("simbolo"))

            If Not IsDBNull(rs.Item("divisa")) Then divisa.SelectedItem = rs.Item("divisa")

            txtidFiscal.Text = IIf(IsDBNull(rs.Item("idFiscal_Empresa")), "1", rs.Item("idFiscal_Empresa"))

            txtFormatoNumFactura.Text = IIf(IsDBNull(rs.Item("FormatoFactura")), "", rs.Item("FormatoFactura"))
            ' The invoice number format counts as active only when its stored text is not empty.
            If txtFormatoNumFactura.Text.Length > 0 Then chkActivarFormatFactura.Checked = True Else chkActivarFormatFactura.Checked = False

            If Not IsDBNull(rs.Item("Diario")) Then
                ' opt12h is checked only when Diario holds the text "False"; a null Diario leaves
                ' the option untouched.
                If rs.Item("Diario") = "False" Then opt12h.Checked = True Else opt12h.Checked = False
            End If

            'Ver si esta marcado Combobox de Tipo impresion boleta
            If Not IsDBNull(rs.Item("Codigo")) Then
                _reportFilePath = rs.Item("Codigo")
                ' The device names are compared in lower case, so "ZKTeco" also shows frBoleta.
                ' "visual" below is compared as written. Neither branch hides its control again.
                If LCase(_reportFilePath) = "minilector" Or LCase(_reportFilePath) = "zkteco" Then
                    frBoleta.Visible = True
                End If
                If _reportFilePath = "visual" Then
                    cmdParametrosRepDom.Visible = True
                End If
            End If

        End If
        'Cotizaciones
        sql = "SELECT * FROM Divisas WHERE id = 1"
        rs = _database.ConsultaBD_DataTableReader(sql)
        If rs.Read Then
            ' Exchange rates are shown with two decimals, e.g. 0.75 displays as "0.75".
            txtCotEuro.Text = FormatNumber(rs.Item("Cotizacion"), 2)
        Else
            Dim resultado As Integer
            ' A missing rate row is created with a default rather than left empty: id 1 gets 1, id
            ' 2 gets 0.75 and id 3 gets 1.
            resultado = _database.GrabacionBD("insert into divisas (id,Cotizacion) values(1,1)")
            txtCotEuro.Text = "1"
        End If
        sql = "SELECT * FROM Divisas WHERE id = 2"
        rs = _database.ConsultaBD_DataTableReader(sql)
        If rs.Read Then
            txtCotDolar.Text = FormatNumber(rs.Item("Cotizacion"), 2)
        Else
            _database.GrabacionBD("insert into divisas (id,Cotizacion) values(2,0.75)")
            txtCotDolar.Text = CStr(0.75)
        End If

        sql = "SELECT * FROM Divisas WHERE id = 3"
        rs = _database.ConsultaBD_DataTableReader(sql)
        If rs.Read Then
            txtCotOtro.Text = FormatNumber(rs.Item("Cotizacion"), 2)
            ' Moneda stores "name/symbol". For example, "Dólar/$" splits into name "Dólar" and
            ' symbol "$". The default "/" yields empty strings for both. A value without "/" sets
            ' only the name and leaves the symbol text unchanged.
            If rs.Item("Moneda") = "" Then txtNomMoneda.Text = "" Else txtNomMoneda.Text = Split(rs.Item("Moneda"), "/")(0)
            If UBound(Split(rs.Item("Moneda"), "/")) = 1 Then txtSimboloOtro.Text = Split(rs.Item("Moneda"), "/")(1)
        Else
            Dim resultado As Integer
            resultado = _database.GrabacionBD("insert into divisas (id,Cotizacion,Moneda) values(3,1,'/')")
            txtCotOtro.Text = "1"
            txtNomMoneda.Text = ""
            txtSimboloOtro.Text = ""
        End If
        ' In "trial" mode the decimals are forced to 2, written back to CONFREGIONAL under the
        ' current company id, and the field is locked against editing.
        If _reportFilePath.ToLower = "trial" Then
            txtNumDecimales.Text = "2"
            Dim sCadena = "UPDATE CONFREGIONAL SET Decimales = " & txtNumDecimales.Text & "/"
            _database.Update_BD_Local("CONFREGIONAL", sCadena, _companyId, False, "", False, "", "", "", -1L) 'Decimales
            txtNumDecimales.Enabled = False 'Ya no se puede modificar
        End If
        _isReady = True
        ' The current page path is cleared once the settings have been displayed.
        _currentPagePath = ""
    End Sub
End Class
