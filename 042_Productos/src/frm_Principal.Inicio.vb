Imports System.Data.OleDb

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones Globales"

    Dim _isInitialized As Boolean = False
    Dim _isFiltering As Boolean = False
    Dim _isEditing As Boolean = False
    Dim _currentRow As Integer = 0
    Dim _dataSet As New DataSet
    Dim _isLanguageChanged As Boolean = False
    Dim _languageCode As String = ""
    Dim _imagePath As String = ""
    Dim _canModify As Boolean = False
    Dim _changeMode As Boolean = False
    Dim _productName As String = ""
    Dim _sectionName As String = 0
    Dim _supplierName As String = 0
    Dim _selectedId As Integer = 0
    Dim _isBusy As Boolean = False
    Dim _bindingSource As BindingSource = New BindingSource
    Dim _isCodeSearch As Boolean = False
    Dim _mainForm As New Principal

#End Region

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        'iniciamos las variables pasadas
        _initialVariables = New Utilidades.VariablesIniciales
        _mainForm.ObtenerDisco_Procesador(_employeeFilterStart, _barcodeText)
        _unitName = _employeeFilterStart & _barcodeText

        _accessConnectionBackup = _mainForm.AbroConexionInformes()
        _accessConnection = _mainForm.ObtenerConexionManual()
        _recordKind = _mainForm.obtenerNombreBD(_accessConnection)

        'redimensionamos si es 640x480
        _resizer = New Utilidades.Redimensionar(_accessConnection, _employeeFilterStart, _barcodeText)

        lanzarPrincipal()
        CargarIdiomaSeleccionado()

    End Sub

    ''' <summary>
    ''' This constructor uses the connection, disk, processor and resizer it is given instead of
    ''' asking Principal for them. Language setup still runs after all fields are set.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, _
                   ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        'iniciamos las variables pasadas
        _initialVariables = New Utilidades.VariablesIniciales
        _accessConnection = conexion
        _employeeFilterStart = disco
        _barcodeText = proc
        _resizer = tamaño
        _appVersion = idiomaTrad
        _unitName = _employeeFilterStart & _barcodeText

        _accessConnectionBackup = _mainForm.AbroConexionInformes()
        _recordKind = _mainForm.obtenerNombreBD(_accessConnection)

        lanzarPrincipal()
        CargarIdiomaSeleccionado()

    End Sub

    Private Sub ExitForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        _instance = Accion_no
        Me.Close()
    End Sub

    Private Sub OnFormLoad2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' _dbConnection is created here rather than in the constructors, so estaEnCR and
        ' PantallaInicial can run only after Load.
        _dbConnection = New Utilidades.ConexionBD(_accessConnection)

        REM "Establecemos los datos necesarios para el formulario y la conexión a la base de datos."
        _licensing = New Utilidades.Utilidades1(_dbConnection, _employeeFilterStart, _barcodeText, _recordKind, System.Windows.Forms.Application.StartupPath)

        REM "Cargamos los productos y secciones a los combo"
        PantallaInicial()

    End Sub

    Sub PantallaInicial()


        'si es retailer o food, solo permitiremos cerrar el panel y abrirlo con el botón
        CambiosPrograma()

        REM "Cambiamos el color al marco de los botones"
        Me._borderColor = _colorPalette.ObtenerColor_MarcoBoton

        _mainForm.CargarDatosMigracion(_dbConnection, _languageCode, _isLanguageChanged)
        _mainForm.CargarDatosIniciales(_dbConnection, _unitName, _currentRow, _isNewRecord, _currentFilter, _selectedId)
        LoadProviderPanels()
        LoadSections()
        'Para llenar el combo de Secciones
        _mainForm.CargarComboSecciones(_accessConnection, cbSeccion, _changeMode)
        _mainForm.CargarComboProveedores(_accessConnection, cbProveedor, _changeMode)
        Call _mainForm.cargarGridProductos(_accessConnection, grid_Productos, _bindingSource, retailer Or food, food, (_recordKind = My.Resources.NombreBDLorritro) Or (_recordKind = My.Resources.NombreBDDorrezo), False, False)
        Call MostrarProducto()
        'mostramos o no los campos si hay dos impuestos en configuración
        If _isNewRecord Then
            Label8.Visible = True
            txtSegundoImpuesto.Visible = True
            Label7.Visible = True
        Else
            Label8.Visible = False
            txtSegundoImpuesto.Visible = False
            Label7.Visible = False
        End If

        _canModify = _colorPalette.ObtenerRestriccionModificar(Me.Name)

        _mainForm.QuitarBotonesConfiguracion(_recordKind, Frame4)

        'Si está en CR, sólo nos dejará trabajar con el código de barras.
        _isBusy = estaEnCR()
        ' The grid is shortened by the panel height so panelCR fits below it. This runs once per
        ' load; running it again would shrink the grid again.
        If _isBusy Then
            panelCR.Visible = True
            grid_Productos.Height = grid_Productos.Height - panelCR.Height
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the first Empresa row has Pais = 7, which the code marks as Costa
    ''' Rica. No row, or a null Pais, gives False.
    ''' </summary>
    Function estaEnCR() As Boolean

        'Está en Costa Rica el programa
        Dim rs As DataTableReader = _dbConnection.ConsultaBD_DataTableReader("SELECT * FROM Empresa")
        If rs.Read Then
            If IsDBNull(rs("Pais")) = False Then
                'esta en un determinado pais
                If CInt(rs("Pais")) = 7 Then  ' si es 7 = Costa Rica
                    estaEnCR = True
                End If
            End If
            rs.Close()
            Return estaEnCR
        End If
        rs.Close()
        Return False

    End Function

    Sub CambiosPrograma()
        ' FoodBar must match exactly, while the other names only need to be contained in
        ' _recordKind. Any of them hides the image, prices, taxes, manual code, TPV and unit
        ' panels, and turns on code search.
        If (_recordKind = My.Resources.NombreBDFoodBar) Or
            (_recordKind.Contains(My.Resources.NombreBDDorverelFood)) Or
            (_recordKind.Contains(My.Resources.NombreBDNorvelix)) Or
            (_recordKind.Contains(My.Resources.NombreBDDorrezo)) Or
            (_recordKind.Contains(My.Resources.NombreBDDorverelFood)) Or
            (_recordKind.Contains(My.Resources.NombreBDPriviDex)) Or
            (_recordKind.Contains(My.Resources.NombreBDLorritro)) Then
            picImagen.Top = 1
            picImagen.Left = 6
            picImagen.Visible = False

            ' This is an exact match, while the block condition uses Contains. A name that only
            ' contains Norvelix gets the reduced layout but keeps cmdNuevoCodigo.
            If (_recordKind = My.Resources.NombreBDNorvelix) Then
                cmdNuevoCodigo.Visible = False
            End If

            Panel5.Visible = False 'Limitamos la entrada de precios
            Panel2.Visible = False 'ocultamos los impuestos por producto
            Label15.Visible = False 'codigo manual
            txtCI.Visible = False 'codigo manual
            Panel3.Visible = False 'impuestos especiales y TPV
            ' frTPV takes Panel3's position before both are hidden, so it sits in Panel3's place
            ' if it is shown later.
            frTPV.Location = Panel3.Location
            frTPV.Visible = False 'El TPV al que se apunta
            frUnidadMedida.Visible = False
            _isCodeSearch = True
        End If
    End Sub

    Private Sub ShowHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click
        Dim opcAyuda As String = ""
        'para abrir la ayuda necesitamos un id
        If _recordKind = My.Resources.NombreBDLorritro Then
            opcAyuda = My.Resources.idAyudaProductos
        End If
        ' The help image path is StartupPath, then the resource folder, then the title in lower
        ' case with lblTituloDev removed, then ".jpg". A title "Productos" gives "productos.jpg".
        ' The help id stays empty unless the database is Lorritro.
        _resizer.AbrirAyuda(opcAyuda, System.Windows.Forms.Application.StartupPath & My.Resources.rutaimagenesBotonesPrincipal & LCase(Replace(lblTitulo.Text, My.Resources.lblTituloDev, "")) & ".jpg")
    End Sub

    Private Sub OpenRegionalConfig(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.Click
        ' Regional settings open without blocking this form, using the same connection and
        ' resizer.
        Dim objCambiarIdioma As New ConfRegional.frm_Principal(_accessConnection, _employeeFilterStart, _barcodeText, _resizer, _appVersion)
        objCambiarIdioma.Show()
    End Sub

    ''' <summary>
    ''' Needs at least two rows. With no current row it goes to the first row; past the end it stays
    ''' on the last. For example, with 5 rows and index 4, ix becomes 5 and is clamped to 4.
    ''' </summary>
    Private Sub SelectNextProduct(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiguiente.Click
        If grid_Productos.RowCount > 1 Then
            Dim ix As Long
            ' Nos movemos por el grid de Productos (grid_Productos)
            If grid_Productos.CurrentRow Is Nothing Then
                ix = 0
            Else
                ix = grid_Productos.CurrentRow.Index + 1
            End If
            If ix >= grid_Productos.Rows.Count Then
                ix = grid_Productos.Rows.Count - 1
            End If

            grid_Productos.ClearSelection()
            ' CurrentCell goes on the Codigo column, which the product list shows.
            grid_Productos.CurrentCell = grid_Productos.Rows(ix).Cells("Codigo")
            grid_Productos.Refresh()
            Call MostrarProducto()
        End If
    End Sub

    Private Sub SelectLastProduct(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUltimo.Click
        If grid_Productos.RowCount > 1 Then
            ' Nos movemos por el grid de Productos (grid_Productos)
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(grid_Productos.RowCount - 1).Cells("Codigo")
            grid_Productos.Refresh()
            Call MostrarProducto()
        End If
    End Sub

End Class
