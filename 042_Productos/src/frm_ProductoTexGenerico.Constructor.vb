Imports System.Data.OleDb

Partial Public Class frm_ProductoTexGenerico
    Inherits System.Windows.Forms.Form

    ' Modos de la ficha: SaveProducto graba según el que dejan el alta, ModoCambios y la baja.
    Private Const ModoAlta As String = "ANYADIR"
    Private Const ModoMod As String = "LlamadaAlerta"
    Private Const ModoEliminar As String = "ELIMINAR"
    ' El buscador y el recuperador devuelven las celdas de la fila elegida unidas por "_".
    Private Const SeparadorComandos As String = "_"
    Private Const CampoCodBarras As String = "Codigo"
    Private Const CampoNombre As String = "Titulo"
    Private Const CampoIDprod As String = "Codigo"
    Private Const NumEliminar As Integer = 1
    Private Const strProductoExistente As String = "Ya existe otro producto con este código"
    Private Const strPVLocal As String = "Atención"
    Private Const NUMERODECIMALESPRECIODEVENTAARTICULO As Integer = 2
    ' Las temporadas que se reinician al dar de alta, en mayúsculas.
    Private Const TemporadaPrimPme As String = "PRIMAVERA"
    Private Const TemporadaVerano As String = "VERANO"
    Private Const TemporadaOtonno As String = "OTOÑO"
    Private Const TemporadaInvierno As String = "INVIERNO"
    ' La licencia que se comprueba por fechas: el tipo 1, como en la ficha de talla y color, la otra de textil.
    Private Const TIPOLIC_TRIAL As Integer = 1

    ''' <summary>La ficha de textil genérico, con la conexión y los datos que se dan a frm_Principal.</summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                   ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        InitializeComponent()
        _connection = conexion
        _originalCode = disco
        _originalBarcode = proc
        _selectedSupplier = disco & proc ' el terminal, como en frm_Principal
        _resizeHelper = tamaño
        _appTitle = idiomaTrad
        _mainForm = New Principal
        _selectedCode = _mainForm.obtenerNombreBD(conexion)
        _bindingSource = New BindingSource
        _productEntries = New List(Of ProductEntry)
        _colorHelper = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ConfRegional.HerramientasVarias.NombreTabla & Me.GetType.ToString)
        AddHandler Me.Load, AddressOf InitializeApplication
        AddHandler Me.Load, AddressOf CheckLicenseOnLoad
        AddHandler Me.FormClosing, AddressOf OnFormClosing
    End Sub

    ''' <summary>Una sola ficha de textil genérico abierta, como la de frm_Principal.</summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                             ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_ProductoTexGenerico
        Get
            If _activeInstance Is Nothing OrElse _activeInstance.IsDisposed Then
                _activeInstance = New frm_ProductoTexGenerico(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _activeInstance.Activate()
            End If
            Return _activeInstance
        End Get
    End Property

    ''' <summary>
    ''' Pone en los campos el producto de la fila actual de la lista (la primera si no hay) y sus
    ''' códigos de barras. Mientras se llenan no cuenta como cambio.
    ''' </summary>
    Sub MostrarProducto()
        _editing = False
        If grid_Productos.Rows.Count > 0 Then
            With grid_Productos.Rows(If(grid_Productos.CurrentRow Is Nothing, 0, grid_Productos.CurrentRow.Index))
                _lastRecordId = .Cells("Codigo").Value
                txtcodigo.Text = _lastRecordId.ToString
                txtnombre.Text = .Cells("Titulo").Value.ToString
                txtImpuesto.Text = .Cells("IVA").Value.ToString
                txtPrecio.Text = .Cells("PVP").Value.ToString
                txtCoste.Text = .Cells("CosteHIdr").Value.ToString
                cbSeccion.SelectedValue = .Cells("Seccion").Value
                cbProveedor.SelectedValue = .Cells("Proveedor").Value
            End With
            _mainForm.CargarCodigosBarras(_connection, grid_Codigos, _lastRecordId)
        End If
        _editing = True
    End Sub

    ''' <summary>
    ''' Graba el producto en PvpProductosPapeleria, la tabla que lista esta ficha (alta o modificación),
    ''' con el tipo de impuesto de su porcentaje; luego recarga la lista como PantallaInicial, con él seleccionado.
    ''' </summary>
    Function guardar_datos() As Boolean
        If txtnombre.Text.Length = 0 Then Return False
        Dim sql As String = If(_selectedBrand = ModoAlta,
            "INSERT INTO PvpProductosPapeleria (DescLibro, IdIVA, PvP, Coste, Seccion, Proveedor, EsLibro, Codigo) VALUES (?, (SELECT Id FROM IVAProductosPapeleriaTPV WHERE IVA = ?), ?, ?, ?, ?, False, ?)",
            "UPDATE PvpProductosPapeleria SET DescLibro = ?, IdIVA = (SELECT Id FROM IVAProductosPapeleriaTPV WHERE IVA = ?), PvP = ?, Coste = ?, Seccion = ?, Proveedor = ? WHERE Codigo = ?")
        Using cmd As New OleDbCommand(sql, _connection)
            cmd.Parameters.AddWithValue("@d", txtnombre.Text)
            cmd.Parameters.AddWithValue("@i", Val(txtImpuesto.Text))
            cmd.Parameters.AddWithValue("@p", Val(txtPrecio.Text))
            cmd.Parameters.AddWithValue("@c", Val(txtCoste.Text))
            cmd.Parameters.AddWithValue("@s", If(cbSeccion.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@v", If(cbProveedor.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@k", _lastRecordId)
            cmd.ExecuteNonQuery()
        End Using
        If _selectedCode.ToUpper.Contains("FORMA") Then
            _mainForm.cargarGridProductos(_connection, grid_Productos, _bindingSource, False, True, False, True, False)
        Else
            _mainForm.cargarGridProductos(_connection, grid_Productos, _bindingSource, True, False, False, True, True)
        End If
        _mainForm.BuscarEnGrid(_lastRecordId.ToString, "", "Codigo", "", grid_Productos)
        Return True
    End Function

    ''' <summary>Acabada el alta, la modificación o la baja: fuera los botones de cambios y se vuelve a mostrar el producto.</summary>
    Private Sub NuevoEdicionModo()
        fm_boton.Visible = False
        lblMensajeEliminar.Visible = False
        _selectedBrand = ""
        UpdateModeLabels("")
        MostrarProducto()
    End Sub

End Class
