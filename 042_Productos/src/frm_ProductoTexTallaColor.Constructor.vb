Imports System.Data.OleDb
Imports PanelTactil

Partial Public Class frm_ProductoTexTallaColor
    Inherits System.Windows.Forms.Form

    ' Acciones de la ficha: OnSaveClick graba o borra según la que dejan el alta, los cambios y la baja.
    Private Const NOM_CODPROD As String = "ANYADIR"
    Private Const NOM_NOMBPROD As String = "MODIFICAR"
    Private Const NOM_PRECIO_LIMIT As String = "ELIMINAR"
    Private Const FILTRAR_TODOS As String = "Todos"
    Private Const cdbFalse As Boolean = False
    Private Const cdbTrue As Boolean = True
    Private Const Not_Nombre_establecido As String = "Falta el nombre del producto"
    ' La columna del código en la rejilla de códigos de barras (tabla CBarras).
    Private Const cCodigoBarras As String = "Codigo"
    ' Los productos por talla y color y sus códigos de barras hijos (comprobarCodBarrasTC).
    Private Const nombreTablaBD As String = "PRODUCTOS_TEXTIL"
    Private Const nombreTablaBD_CodigosBarrasHIJOS As String = "codigosBarrasProd"
    Private Const campoNombre As String = "nombre"
    Private Const campoCodigoTalla As String = "codigoTalla"
    Private Const campoCodigoColor As String = "codigoColor"

    ''' <summary>Los pasos de la ficha, en el orden en que parpadean sus botones (BlinkStepButton).</summary>
    Private Enum Nombres_Botones_Menu
        BtDatos = 0
        BtColores = 1
        BtTalla = 2
        BtPrecio = 3
    End Enum

    ''' <summary>La ficha de textil por talla y color, con la conexión y los datos que se dan a frm_Principal.</summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                   ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        InitializeComponent()
        _accessConnection = conexion
        _companyName = disco
        _currentBarcode = proc
        _selectedSize = disco & proc ' el terminal, como en frm_Principal
        _resizeHelper = tamaño
        _licenseFile = idiomaTrad
        _mainForm = New Principal
        _databasePath = _mainForm.obtenerNombreBD(conexion)
        _productBindingSource = New BindingSource
        _assignedColors = New List(Of Object)
        _assignedSizes = New List(Of Object)
        _colorEntries = New List(Of ProductVariant)
        _colorHelper = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ConfRegional.HerramientasVarias.NombreTabla & Me.GetType.ToString)
        ' Ningún método de la ficha declara a qué evento responde: se unen aquí por su nombre.
        AddHandler Load, AddressOf frm_ProductoTexTallaColor_Load
        AddHandler Load, AddressOf CheckLicenseOnLoad
        AddHandler FormClosing, AddressOf ClearInstanceOnClose
        AddHandler cmd_Salir.Click, AddressOf cmdSalir_Click
        AddHandler cmd_Ayuda.Click, AddressOf OpenTitleExecutable
        AddHandler Bandera.Click, AddressOf OpenRegionalConfig
        AddHandler cmdPrimero.Click, AddressOf SelectFirstRow
        AddHandler cmdAnterior.Click, AddressOf SelectPreviousRow
        AddHandler cmdSiguiente.Click, AddressOf SelectNextRow
        AddHandler cmdUltimo.Click, AddressOf SelectLastRow
        AddHandler grid_Productos.CellClick, AddressOf HandleGridCellClick
        AddHandler cmdNuevo.Click, AddressOf HandleAddItemClick
        AddHandler cmdEliminar.Click, AddressOf CheckLicense
        AddHandler cmdAceptar.Click, AddressOf OnSaveClick
        AddHandler cmdCancelar.Click, AddressOf cmdCancelar_Click
        AddHandler cmdBuscar.Click, AddressOf HandleSearchClick
        AddHandler cmdRecuperar.Click, AddressOf HandleRecoverClick
        AddHandler cmdNuevoCodigo.Click, AddressOf HandleNewCodeClick
        AddHandler txtCodigoBarras.Click, AddressOf txtCodigoBarras_Click
        AddHandler cmdCancelarCod.Click, AddressOf ResetLayout
        AddHandler txtNuevoCodigo.KeyPress, AddressOf HandleBarcodeKeyPress
        AddHandler grid_Codigos.CellClick, AddressOf DeleteSelectedBarcode
        AddHandler cmdImprimirEtiqueta.Click, AddressOf OpenLabelPrintDialog
        AddHandler cmdQuitarImagen.Click, AddressOf ClearImageOnChange
        AddHandler picColor.Click, AddressOf OnColorButtonClick
        AddHandler picImagen.Click, AddressOf OnImageButtonClick
        AddHandler txtnombre.TextChanged, AddressOf SyncInfoLabels
        AddHandler txtBuscaNomSeccion.TextChanged, AddressOf SearchSectionByName
        AddHandler txtBuscaNombreProv.TextChanged, AddressOf SearchSupplierByName
        AddHandler txtCosteTC.TextChanged, AddressOf UpdateMargin
        AddHandler txtPrecioTC.TextChanged, AddressOf UpdateMargin
        AddHandler btDatosProducto.Click, AddressOf ToggleStepPanels
        AddHandler btcolores.Click, AddressOf ShowColorPanel
        AddHandler btTallas.Click, AddressOf ShowSizePanel
        AddHandler btPrecios.Click, AddressOf ShowPricePanel
        AddHandler btCerrarPrecios.Click, AddressOf MostrarPanelesPrecios
        AddHandler btCerrarTallas.Click, AddressOf btCerrarTallas_Click
        AddHandler btCerrarColor.Click, AddressOf btCerrarColor_Click
        AddHandler btMuestraStock.Click, AddressOf OnShowStockClick
        AddHandler btMuestraPrecios.Click, AddressOf OnShowPricesClick
        AddHandler gridPrecios.CellClick, AddressOf OnPriceGridCellClick
        AddHandler tmrPasos.Tick, AddressOf BlinkStepButton
    End Sub

    ''' <summary>Una sola ficha de talla y color abierta, como la de frm_Principal.</summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                             ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_ProductoTexTallaColor
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frm_ProductoTexTallaColor(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>Un botón de talla o color para los paneles táctiles, con su código como valor.</summary>
    Private Sub CrearObjetoPanel(ByRef objPanel As ObjetoPanel, ByVal codigo As Object, ByVal texto As String, ByVal textoSecundario As String, ByVal valor As Object)
        objPanel = New ObjetoPanel
        objPanel.Tag = codigo
        objPanel.ColorLetraLabel = lblTitulo.ForeColor
        objPanel.TextoBoton = texto
        objPanel.ColorMarcoBoton = _colorHelper.ObtenerColor_MarcoBoton
        objPanel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        objPanel.Valor = valor
    End Sub

    ''' <summary>
    ''' Pone en los campos el producto de la fila actual de la lista (la primera si no hay), sus códigos
    ''' de barras y sus tallas y colores. Mientras se llenan no cuenta como cambio.
    ''' </summary>
    Sub MostrarProducto()
        _autoSaveEnabled = False
        _currentAction = ""
        If grid_Productos.Rows.Count > 0 Then
            With grid_Productos.Rows(If(grid_Productos.CurrentRow Is Nothing, 0, grid_Productos.CurrentRow.Index))
                _productId = .Cells("Codigo").Value
                txtcodigo.Text = _productId.ToString
                txtnombre.Text = .Cells("Descripcion").Value.ToString
            End With
            _mainForm.CargarCodigosBarras(_accessConnection, grid_Codigos, _productId)
            LoadAssignedColors()
            LoadAssignedSizes()
        End If
        _autoSaveEnabled = True
    End Sub

    ''' <summary>
    ''' Graba el producto en Productos, la lista de esta ficha (alta o modificación), con la sección y el
    ''' proveedor elegidos en sus paneles, y sus precios por talla y color; luego recarga la lista con él
    ''' seleccionado.
    ''' </summary>
    Function guardar_datos() As Boolean
        If txtnombre.Text.Length = 0 Then Return False
        Dim sql As String = If(_currentAction = NOM_CODPROD,
            "INSERT INTO Productos (Descripcion, Seccion, Proveedor, Codigo) VALUES (?, ?, ?, ?)",
            "UPDATE Productos SET Descripcion = ?, Seccion = ?, Proveedor = ? WHERE Codigo = ?")
        Using cmd As New OleDbCommand(sql, _accessConnection)
            cmd.Parameters.AddWithValue("@d", txtnombre.Text)
            cmd.Parameters.AddWithValue("@s", If(lblNomSeccion.Tag, DBNull.Value))
            cmd.Parameters.AddWithValue("@v", If(lblNomProveedor.Tag, DBNull.Value))
            cmd.Parameters.AddWithValue("@k", _productId)
            cmd.ExecuteNonQuery()
        End Using
        guardar_TallaColores()
        _mainForm.cargarGridProductos(_accessConnection, grid_Productos, _productBindingSource, False, False)
        _mainForm.BuscarEnGrid(_productId.ToString, "", "Codigo", "", grid_Productos)
        Return True
    End Function

End Class

''' <summary>Pregunta si un valor se aplica a todas las tallas y colores del producto.</summary>
Friend Class frmPreguntasTallaColor
    Inherits Form

    Public Sub New(ByVal mensaje As String)
        Name = "frmPreguntasTallaColor"
        StartPosition = FormStartPosition.CenterParent
        Dim pregunta As New Label With {.Text = mensaje, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Dim si As New Button With {.Name = "cmdSi", .Text = "Sí", .DialogResult = DialogResult.OK, .Dock = DockStyle.Left}
        Dim no As New Button With {.Name = "cmdNo", .Text = "No", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        botones.Controls.AddRange(New Control() {si, no})
        Controls.AddRange(New Control() {pregunta, botones})
        AcceptButton = si
        CancelButton = no
    End Sub

End Class
