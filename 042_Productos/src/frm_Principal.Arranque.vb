Imports System.Data.OleDb
Imports TypeAccess
Imports Utilidades

' Lo que frm_Principal llama y no está en este repositorio: su ventana única, los valores del panel táctil de
' secciones, la carga de un producto en los campos y su grabación, el arranque del formulario.
Partial Public Class frm_Principal

    ' Ninguno se asigna: el programa de textil o de restauración no abre esta ventana (013 abre la suya).
    Dim retailer As Boolean
    Dim food As Boolean

    ' Al salir se suelta la ventana única.
    Private Shared ReadOnly Accion_no As frm_Principal = Nothing

    ' El botón "todos" de los paneles: se compara por referencia y filtra con "Todos".
    Private Shared ReadOnly obj_Todos As New Object
    Private Const Todos As String = "Todos"
    ' Recuperar.Productos devuelve "código - nombre".
    Private Const Csep As String = " - "
    Private Const buscador1 As String = "Descripcion"
    ' El texto del botón "todos", que también nombra su fuente (no hay tal fuente: se usa la de por defecto).
    Private Const buscador As String = Todos
    ' El tipo de licencia con el que recuperar avisa de licencia caducada: 0, el que da ObtenerTipoLic sin
    ' licencia instalada (como en la ficha de talla y color, solo el tipo 1 pasa).
    Private Const TipoLic_Full As String = "0"
    ' El mismo aviso que da Principal.AñadirCodigoBarras.
    Private Const msg_cod_prod_exist As String = "El código ya existe en el producto: "
    ' Posición del botón en el TPV: de uno en uno, como en frm_ProdElaborado.
    Private Const CuantoAvance As Integer = 1

    ' Colores de los botones: el contador avanza uno por botón y da vueltas a los cuatro colores.
    Private Const gCodMarcaPanelTactil As Integer = 1
    Private Const max_pane As Integer = 4
    Private Const colorPanel1 As Integer = 0
    Private Const colorPanel2 As Integer = 1
    Private Const colorPanel3 As Integer = 2
    Private Const colorPanel4 As Integer = 3
    ' Una fila con color propio lo trae como ARGB; se muestra opaco.
    Private Const maxLengthArticulo As Integer = 0
    Private Const ConvertToRGB As Integer = 255
    Private Const SQLMarcas As String = "SELECT Codigo, Color, NombreSeccion, RutaImagen FROM Secciones ORDER BY Posicion"

    Private NotInheritable Class condicionColumnasPanelTouch
        Public Const Codigo As String = "Codigo"
        Public Const Denominacion As String = "NombreSeccion"
        Public Const ColorFondo As String = "Color"
        Public Const ImagenFondo As String = "RutaImagen"
        Public Const ImagenBoton As String = "RutaImagen"
    End Class

    ' El aspecto de los botones del panel es el que fija Redimensionar.
    Private ReadOnly Property visibleLabel As Boolean
        Get
            Return _resizer.VisibleLabelBoton
        End Get
    End Property
    Private ReadOnly Property alineLabel As ContentAlignment
        Get
            Return _resizer.oAlineacionTextoBoton
        End Get
    End Property
    Private ReadOnly Property modotamañoImagen As PictureBoxSizeMode
        Get
            Return _resizer.modoTamañoImagen
        End Get
    End Property
    Private ReadOnly Property tamaño_letra_botones As Integer
        Get
            Return _resizer.tamañoLetra
        End Get
    End Property
    Private ReadOnly Property fuente As FontStyle
        Get
            Return _resizer.EstiloFuente
        End Get
    End Property

    ' Los decimales de DatosEmpresa, que CargarDatosIniciales deja en _currentRow.
    Private ReadOnly Property num_decimales As Integer
        Get
            Return _currentRow
        End Get
    End Property

    Private ReadOnly Property col_Cod_barra As DataGridViewColumn
        Get
            Return codbarras
        End Get
    End Property

    ''' <summary>Una sola ventana de productos; la llama 013 (ComprobacionesCaja).</summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frm_Principal
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Public Sub lanzarPrincipal()
        _colorPalette = New Colorear(_accessConnection, _employeeFilterStart, _barcodeText, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ConfRegional.HerramientasVarias.NombreTabla & Me.GetType.ToString)
        _colorPalette.ColorearFormulario(Me)

        _resizer.ObtenerDimensiones(_costValue, _marginValue)
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _costValue, _marginValue, True)
        _costValue = Me.Width
        _marginValue = Me.Height
    End Sub

    Sub CargarIdiomaSeleccionado()
        If _appVersion <> Comunes.COD_IDIOMA_DEFECTO Then
            _languages = New Idiomas
            _languages.TraducirFormulario(_accessConnection, Me)
        End If
    End Sub

    ''' <summary>El color elegido se guarda como el entero ARGB en texto.</summary>
    Function ValidaRGBColorTexto(ByVal texto As String) As Boolean
        Return Integer.TryParse(texto, Nothing)
    End Function

    ''' <summary>
    ''' Pone en los campos el producto de la fila actual de grid_Productos (la primera si no hay) y sus
    ''' códigos de barras. Mientras se llenan no cuenta como cambio.
    ''' </summary>
    Sub MostrarProducto()
        _changeMode = False
        If grid_Productos.Rows.Count > 0 Then
            With grid_Productos.Rows(If(grid_Productos.CurrentRow Is Nothing, 0, grid_Productos.CurrentRow.Index))
                _currentProductId = .Cells("Codigo").Value
                txtcodigo.Text = .Cells("Codigo").Value.ToString
                txtnombre.Text = .Cells("Descripcion").Value.ToString
                txtImpuesto.Text = .Cells("IVA").Value.ToString
                txtCoste.Text = .Cells("CosteHIdr").Value.ToString
                txtPrecio.Text = .Cells("Precio").Value.ToString
                cbSeccion.SelectedValue = .Cells("Seccion").Value
                cbProveedor.SelectedValue = .Cells("Proveedor").Value
            End With
            _mainForm.CargarCodigosBarras(_accessConnection, grid_Codigos, _currentProductId)
        End If
        _currentAction = ""
        _changeMode = True
    End Sub

    ''' <summary>
    ''' Graba el producto: el alta por SaveLocalProduct, la modificación en su fila de Productos; luego
    ''' recarga la lista con él seleccionado.
    ''' </summary>
    Function guardar_datos() As Boolean
        If _currentAction = StringTable.c66c9eee658244878be2a5997a234f30d(2188) Then
            SaveLocalProduct()
        Else
            Using cmd As New OleDbCommand("UPDATE Productos SET Descripcion = ?, IVA = ?, Precio = ?, cste = ?, Seccion = ?, Proveedor = ? WHERE Codigo = ?", _accessConnection)
                cmd.Parameters.AddWithValue("@d", txtnombre.Text)
                cmd.Parameters.AddWithValue("@i", Val(txtImpuesto.Text))
                cmd.Parameters.AddWithValue("@p", Val(txtPrecio.Text))
                cmd.Parameters.AddWithValue("@c", Val(txtCoste.Text))
                cmd.Parameters.AddWithValue("@s", cbSeccion.SelectedValue)
                cmd.Parameters.AddWithValue("@v", cbProveedor.SelectedValue)
                cmd.Parameters.AddWithValue("@k", _currentProductId)
                cmd.ExecuteNonQuery()
            End Using
        End If
        _mainForm.cargarGridProductos(_accessConnection, grid_Productos, _bindingSource, retailer Or food, food)
        _mainForm.BuscarEnGrid(_currentProductId.ToString, "", "Codigo", "", grid_Productos)
        Return True
    End Function

    Private Sub ShowAssemblyName(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub

    Private Sub QuitarImagen(sender As Object, e As EventArgs) Handles cmdQuitarImagen.Click
        picImagenTPV.Image = Nothing
        If _canModify Then If _changeMode Then ModoCambios()
    End Sub

    ''' <summary>Un clic en un código de barras del producto lo quita, si se confirma.</summary>
    Private Sub EliminarCodigoBarras(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Codigos.CellClick
        If grid_Codigos.CurrentRow Is Nothing Then Return
        Dim codigo As String = CStr(grid_Codigos.CurrentRow.Cells(0).Value)
        If MsgBox(codigo, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, lblProducto.Text) = MsgBoxResult.Yes Then
            _mainForm.EliminarCodigoBarras(_dbConnection, _accessConnection, codigo, _currentProductId, grid_Codigos, _languageCode, _isLanguageChanged)
        End If
    End Sub

End Class
