' Drives the option controls of a regional-settings form. A panel selection stores a flag entry
' whose Value names a flag image and whose Key decides which receipt, report-parameter and decimal
' controls are shown. Most edits lead to ModoCambios, but only when both _isChangeModeEnabled and
' _isReady are set. Key-press handlers pass typed characters through Utilidades.Comprobaciones.
' The shared Instance property keeps one form alive until it closes, and lanzarPrincipal builds
' the controls before applying colouring and resizing.
Imports Utilidades

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ' Para el Redimensionamiento


    'Requerido por el Diseñador de Windows Forms

    Private Sub UpdateFromPanelValue(ByVal sender As Object,
                                     ByVal e As Object)
        Dim Objeto As New PanelTactil.ObjetoPanel
        Objeto = e
        ' A null value leaves the previous selection and every control unchanged.
        If Objeto.Valor Is Nothing Then Exit Sub

        ' _selectedFlag holds the whole pair, so later handlers and checks read the same Key and
        ' Value.
        _selectedFlag = Objeto.Valor

        ' An image that fails to load does not stop the visibility checks that follow.
        On Error Resume Next
        picBanderaSel.Load(Application.StartupPath &
                          "\Imagenes\Banderas\" & _selectedFlag.Value)
        On Error Resume Next
        ' Matching is a case-insensitive substring test, so a key such as "Chile_Boleta"
        ' lowercases to "chile_boleta" and shows the receipt frame.
        If LCase(_selectedFlag.Key).Contains("boleta") = True Or
            LCase(_selectedFlag.Key).Contains("ticket") = True Then
            frBoleta.Visible = True
        Else
            frBoleta.Visible = False
        End If

        If LCase(_selectedFlag.Key).Contains(EmbeddedResources.EncodedStringTable.DecodeString(7862)) = True Then
            cmdParametrosRepDom.Visible = True
        Else
            cmdParametrosRepDom.Visible = False
        End If
        ' An exact lowercase match forces three decimals and locks the field. Any other key
        ' re-enables the field without resetting its text.
        If _selectedFlag.Key.ToLower = EmbeddedResources.EncodedStringTable.DecodeString(4471) Then
            txtNumDecimales.Text = "3"
            txtNumDecimales.Enabled = False
        Else
            txtNumDecimales.Enabled = True
        End If

        ' Selecting a flag counts as an edit under the same two-flag guard used by the text and
        ' option handlers.
        If Me._isChangeModeEnabled = True Then
            If Me._isReady = True Then
                ModoCambios()
            End If
        End If

    End Sub

    '--------------------------------------------------------------------------------------------------
    'Propósito: Comprobaciones Combos y Options
    '--------------------------------------------------------------------------------------------------
    Private Sub OnTrackedTextChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles txtSimboloOtro.TextChanged, txtNomMoneda.TextChanged, txtCotOtro.TextChanged, txtCotDolar.TextChanged,
    txtCotEuro.TextChanged, txtAlbInicial.TextChanged, txtFactInicial.TextChanged, txtidFiscal.TextChanged,
    txtNomImpuesto.TextChanged, txtNumDecimales.TextChanged, txtSimbolo.TextChanged, txtFormatoNumFactura.TextChanged,
    txtBoletaInicial.TextChanged
        ' _isReady is false while InitializeComponent runs, so text set during designer setup does
        ' not switch the form into change mode.
        If Me._isChangeModeEnabled = True Then
            If Me._isReady = True Then
                ModoCambios()
            End If
        End If
    End Sub
    Private Sub divisa_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles divisa.SelectedIndexChanged
        If Me._isChangeModeEnabled = True Then
            If Me._isReady = True Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub optSi_SegundoImp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSi_SegundoImp.CheckedChanged
        If Me._isChangeModeEnabled = True Then
            If Me._isReady = True Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub optQuitar_Punit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optQuitar_Punit.CheckedChanged
        If Me._isChangeModeEnabled = True Then
            If Me._isReady = True Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub opt12h_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt12h.CheckedChanged
        If Me._isChangeModeEnabled = True Then
            If Me._isReady = True Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause here and always allows two decimals, unlike
    ''' OnDecimalsTextKeyPress, which uses _maxDecimals.
    ''' </summary>
    Private Sub OnDecimalsKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim comprobaciones As New Utilidades.Comprobaciones
        e.KeyChar = comprobaciones.textoNumerico(e.KeyChar, sender, 2)
    End Sub
    Private Sub OnEnableInvoiceFormatCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkActivarFormatFactura.CheckedChanged
        Dim Estado As Boolean
        Estado = chkActivarFormatFactura.Checked
        If Estado = True Then
            Panel23.Visible = True
        Else
            Panel23.Visible = False
            ' Hiding the panel empties the format text. That raises TextChanged, so
            ' OnTrackedTextChanged may enter change mode.
            txtFormatoNumFactura.Text = ""
        End If
    End Sub

    Private Sub OnDecimalsTextKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCotOtro.KeyPress, txtCotDolar.KeyPress, txtCotEuro.KeyPress
        Dim comprobaciones As New Utilidades.Comprobaciones
        ' The filter returns the character that replaces the typed key, so it decides what reaches
        ' the box.
        e.KeyChar = comprobaciones.textoNumerico(e.KeyChar, sender, _maxDecimals)
    End Sub


    Private Sub OnFormClosingClearInstance(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Clearing the shared field makes the next Instance call build a new form instead of
        ' activating a closed one.
        frm_Principal._instance = Nothing
    End Sub

    Private Sub OnReportParametersClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdParametrosRepDom.Click
        ' The dialog result is not used, and the form is disposed as soon as it closes.
        Dim frm = New frmParametrosRepDom(_mainConnection, _databaseName, _pendingStatus)
        Dim Res As DialogResult
        Res = frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub OnNumericOnlyKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNumDecimales.KeyPress
        Dim comprobaciones As New Utilidades.Comprobaciones
        e.KeyChar = comprobaciones.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        ' Clicking the title image reveals the executing assembly's name.
        _dllNameLabel.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        _dllNameLabel.Visible = True

    End Sub

    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String,
                                             ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_Principal
        Get
            ' Only the first call uses the arguments to construct the form. Later calls ignore
            ' them and just bring the existing form forward.
            If _instance Is Nothing Then
                _instance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Public Sub AbroConexionInformes()
        ' The report connection string places the startup path between two decoded fragments. The
        ' connection is created here but not opened.
        Dim cadena As String = EmbeddedResources.EncodedStringTable.DecodeString(7903) & Application.StartupPath &
            EmbeddedResources.EncodedStringTable.DecodeString(7996)
        _reportConnection = New OleDb.OleDbConnection(cadena)
    End Sub

    Private Sub OpenDatabaseConnection()
        _database = Utilidades.ConexionBD.AbrirConexion()
        ' _mainConnection refers to the same connection object held by _database.
        _mainConnection = _database._conexion
    End Sub

    Public Sub lanzarPrincipal()
        ' _isReady stays false for the whole of InitializeComponent, so change events raised
        ' during setup are ignored.
        _isReady = False
        InitializeComponent()
        _isReady = True
        _resizer = New Utilidades.Redimensionar(_mainConnection, _databaseName, _pendingStatus)
        Me._colorizer = New Utilidades.Colorear(_mainConnection, _databaseName, _pendingStatus,
            System.Reflection.Assembly.GetExecutingAssembly().GetName().Name &
            EmbeddedResources.EncodedStringTable.DecodeString(148) & Me.Name)
        _colorizer.ColorearFormulario(Me)
        ' The stored dimensions and the current size are handed to CambiarTamaño. The resulting
        ' size then becomes the new baseline in _originalWidth and _originalHeight.
        _resizer.ObtenerDimensiones(_originalWidth, _originalHeight)
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _originalWidth, _originalHeight, True)
        _originalWidth = Me.Width
        Me._originalHeight = Me.Height
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' The name is the part of the data source's file name before the first decoded separator.
        ' If the separator is absent, Split returns the whole file name.
        nombre = Split(System.IO.Path.GetFileName(_mainConnection.DataSource), EmbeddedResources.EncodedStringTable.DecodeString(8027))(0)
        ' When the connection string contains either decoded marker, the connection's Database
        ' property replaces the file-based name. Either result is upper-cased.
        If LCase(_database._conexion.ConnectionString).Contains(EmbeddedResources.EncodedStringTable.DecodeString(8030)) Or
            LCase(_database._conexion.ConnectionString).Contains(EmbeddedResources.EncodedStringTable.DecodeString(8039)) Then nombre = _mainConnection.Database
        Return UCase(nombre)
    End Function

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is true, and the Finally block makes
            ' sure the base Dispose always runs.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
