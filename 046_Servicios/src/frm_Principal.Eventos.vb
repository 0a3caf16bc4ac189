' Supports a main form with grid filtering, edit tracking, input filtering, required-field checks,
' lookups of names by code, a license check on first display, picture selection and switching the
' database connection. Edits to text boxes, the checkbox, the position label and the picture all
' go to ModoCambios, but only when both _canModify and _isEditing2 are true. lanzarPrincipal has
' to run before the form is used: it builds the controls, applies colours and size, and reads
' _canModify. The Instance property and _activeInstance keep a single shared form. _activeInstance
' is reset when the form closes or when the license check fails, so the next Instance call creates
' a fresh form.
Imports App.Holders

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones en formulario"

    ''' <summary>
    ''' Returns the number of rows visible after filtering. A source with no DataSource returns a
    ''' fixed constant without touching the grid, and any exception shows a message box and jumps to
    ''' Resultado to return a different constant.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal seccion As String, ByVal BindingSource As BindingSource, ByVal DataGridView As DataGridView) As Integer
        If BindingSource.DataSource Is Nothing Then
            Return IntConstants.GenerarInt(1244)
        Else
            Try

                Dim filtro As String = String.Empty
                ' When seccion equals the constant at 1214, the filter stays empty, which removes
                ' any earlier filter. Any other value is appended unchanged to a prefix string to
                ' form the filter expression.
                If seccion <> StringConstants.GenerarString(1214) Then
                    filtro = StringConstants.GenerarString(2871) & seccion
                End If
                BindingSource.Filter = filtro
                ' The grid is given the underlying DataSource, while the returned count is taken
                ' from the filtered BindingSource.
                DataGridView.DataSource = BindingSource.DataSource
                Return BindingSource.Count
            Catch ex As Exception
                MsgBox(ex.Message.ToString, IntConstants.GenerarInt(1256), Nothing)
                GoTo Resultado
            End Try
        End If
Resultado:
        Return IntConstants.GenerarInt(1260)

    End Function
#End Region


#Region "CONTROLA CAMBIOS EN CAJAS DE TEXTO"
    ''' <summary>
    ''' This sub has no Handles clause, so it runs only for controls attached with AddHandler. Like
    ''' the other change handlers, it marks the form as changed only when modification is allowed
    ''' and editing is active.
    ''' </summary>
    Private Sub HandleCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _canModify Then
            If _isEditing2 Then
                ModoCambios()
            End If
        End If

    End Sub


    Private Sub chMostrarEnCaja_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chMostrarEnCaja.CheckedChanged
        If _canModify Then
            If _isEditing2 Then
                ModoCambios()
            End If
        End If

    End Sub

#End Region

#Region "BOTON SIGUIENTE"
    ''' <summary>
    ''' Val reads non-numeric label text as 0, so a blank position becomes the added constant.
    ''' Changing lblPos.Text raises lblPos_TextChanged, which can in turn call ModoCambios.
    ''' </summary>
    Private Sub IncrementPosition(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_botonSig.Click
        lblPos.Text = Val(lblPos.Text) + IntConstants.GenerarDbl(1264)
        bt_botonAnt.Visible = CBool(IntConstants.GenerarInt(1272))
    End Sub
#End Region


#Region "BOTON ANTERIOR"

    Private Sub DecrementPosition(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_botonAnt.Click
        ' The position is lowered by a constant, and the previous button's visibility is set only
        ' once the value falls below a threshold constant. Above that threshold its visibility is
        ' left as it was.
        lblPos.Text = Val(lblPos.Text) - IntConstants.GenerarDbl(1276)
        If Val(lblPos.Text) < IntConstants.GenerarDbl(1284) Then
            bt_botonAnt.Visible = CBool(IntConstants.GenerarInt(1292))
        End If
    End Sub

#End Region

#Region "CONTROLO PULSACION TECLADO"

    ''' <summary>
    ''' One handler serves four numeric boxes. textoNumerico gets the key, the sending box and
    ''' _rateDecimals, and the character it returns replaces the typed key.
    ''' </summary>
    Private Sub FilterNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSegundoImpuesto.KeyPress, txtImpuesto.KeyPress, txtPrecio.KeyPress, txtMargen.KeyPress
        Dim _CompruebaTexto As New Utilidades.Comprobaciones
        e.KeyChar = _CompruebaTexto.textoNumerico(e.KeyChar, sender, _rateDecimals)
    End Sub
    ''' <summary>
    ''' The duration box uses textoSoloNumeros, which receives only the key, with no sender or
    ''' decimal setting.
    ''' </summary>
    Private Sub FilterDigitsKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDuracion.KeyPress
        Dim _CompruebaTexto As New Utilidades.Comprobaciones
        e.KeyChar = _CompruebaTexto.textoSoloNumeros(e.KeyChar)
    End Sub
#End Region


#Region "CONTROLA CAMBIOS EN PRECIO E IMPUESTO"
    Private Sub HandlePriceChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _canModify Then
            If _isEditing2 Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moving through positions counts as a change in the same way as editing a field.
    ''' </summary>
    Private Sub lblPos_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPos.TextChanged
        If _canModify Then
            If _isEditing2 Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub HandleDurationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _canModify Then
            If _isEditing2 Then
                ModoCambios()
            End If
        End If
    End Sub

#End Region

#Region "ALTA y MODIF PROD"
    ''' <summary>
    ''' Quotes in codigo are doubled before the code is concatenated into the query. Only the first
    ''' row is read, and an empty string is returned when no row matches.
    ''' </summary>
    Public Function obtenernomServXCodigo(ByVal codigo As String) As String
        Dim nomSer As String = ""
        Dim reader As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(StringConstants.GenerarString(2894) & Replace(codigo, "'", "''"))
        If reader.Read Then
            nomSer = reader.Item(StringConstants.GenerarString(1142))
        End If
        Return nomSer
    End Function
    ''' <summary>
    ''' Checks run in a fixed order: code, name, price, tax, duration, then section. The first
    ''' failing check shows its own message, moves focus to that text box and returns early, so
    ''' later fields are not checked until earlier ones pass.
    ''' </summary>
    Private Function ValidateFormFields() As Boolean
        If txtcodigo.Text.Length > IntConstants.GenerarInt(1296) Then
            If txtnombre.Text.Length > IntConstants.GenerarInt(1300) Then
                If txtPrecio.Text.Length > IntConstants.GenerarInt(1304) Then
                    If txtImpuesto.Text.Length > IntConstants.GenerarInt(1308) Then
                        If txtDuracion.Text.Length > IntConstants.GenerarInt(1312) Then
                            ' The section check uses the same constant that Filtrar_DataGridView
                            ' treats as no filter, so a section tag still holding that value fails
                            ' validation. No control receives focus in this case.
                            If lblSeccionSeleccionada.Tag <> StringConstants.GenerarString(1214) Then
                                Return CBool(IntConstants.GenerarInt(1320))
                            Else
                                MsgBox(StringConstants.GenerarString(2983), IntConstants.GenerarInt(1324), StringConstants.GenerarString(3050))
                                Return CBool(IntConstants.GenerarInt(1328))
                            End If
                        Else
                            MsgBox(StringConstants.GenerarString(3075), IntConstants.GenerarInt(1332), StringConstants.GenerarString(3050))
                            txtDuracion.Focus()
                            Return CBool(IntConstants.GenerarInt(1336))
                        End If
                    Else
                        MsgBox(StringConstants.GenerarString(3142), IntConstants.GenerarInt(1340), StringConstants.GenerarString(3050))
                        txtImpuesto.Focus()
                        Return CBool(IntConstants.GenerarInt(1344))
                    End If

                Else
                    MsgBox(StringConstants.GenerarString(3201), IntConstants.GenerarInt(1348), StringConstants.GenerarString(3050))
                    txtPrecio.Focus()
                    Return CBool(IntConstants.GenerarInt(1352))
                End If

            Else
                MsgBox(StringConstants.GenerarString(3256), IntConstants.GenerarInt(1356), StringConstants.GenerarString(3050))
                txtnombre.Focus()
                Return CBool(IntConstants.GenerarInt(1360))
            End If

        Else
            MsgBox(StringConstants.GenerarString(3311), IntConstants.GenerarInt(1364), StringConstants.GenerarString(3050))
            txtcodigo.Focus()
            Return CBool(IntConstants.GenerarInt(1368))
        End If
    End Function
    ''' <summary>
    ''' Works like obtenernomServXCodigo but with a different query prefix. It has no declared
    ''' return type, so the String is returned as Object.
    ''' </summary>
    Private Function GetRecordValueByCode(ByVal strCodigo As String)
        Dim nomFam As String = ""
        Dim reader As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(StringConstants.GenerarString(3366) & Replace(strCodigo, "'", "''"))
        If reader.Read Then
            nomFam = reader.Item(StringConstants.GenerarString(1142))
        End If
        Return nomFam

    End Function

#End Region

#Region "LOAD FORM"

    ''' <summary>
    ''' This runs when the form is first shown. The license result is compared with a constant, and
    ''' on a match the frmModCaducado dialog opens modally with this form's connection and settings.
    ''' The singleton reference is then cleared and the form closes.
    ''' </summary>
    Private Sub ShowExpiredNoticeIfNeeded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If IsLicenseValid() = CBool(IntConstants.GenerarInt(1372)) Then
            Dim frm As New Avisos.frmModCaducado(_oleDbConnection, _dataSourceName, _backupPath, _formResizer, _sectionCode)
            frm.ShowDialog()
            _activeInstance = Nothing
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' errores starts from a constant and is replaced only when the license type passes the test
    ''' below. In that case the result of ComprobarFechas for that type is returned.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean
        Dim errores As Boolean = CBool(IntConstants.GenerarInt(1376))
        Dim tipolic As String = _licenseService.ObtenerTipoLic

        ' VB's = is left-associative, so this reads as (tipolic = constant) = Boolean constant.
        ' The string is compared numerically with the double first, and that Boolean result is
        ' then compared with the second constant.
        If tipolic = IntConstants.GenerarDbl(1380) = CBool(IntConstants.GenerarInt(1388)) Then
            errores = _licenseService.ComprobarFechas(tipolic)
        End If
        Return errores
    End Function


#End Region

    'FOTO
#Region "Gestion de Foto"


    Private Sub HandlePhotoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFoto.Click

        ObtenerFoto()

    End Sub

    ''' <summary>
    ''' The chosen file's full path is stored in picImagenTPV.Tag along with the loaded image, so
    ''' the path stays available separately from the Image.
    ''' </summary>
    Public Sub ObtenerFoto()
        ' Create an instance of the open file dialog box.
        Dim openFD As OpenFileDialog = New OpenFileDialog

        ' Set filter options and filter index.
        openFD.Title = StringConstants.GenerarString(3451)
        openFD.InitialDirectory = Application.StartupPath
        openFD.Filter = StringConstants.GenerarString(3514)
        openFD.FilterIndex = IntConstants.GenerarInt(1392)
        openFD.RestoreDirectory = CBool(IntConstants.GenerarInt(1396))

        ' Call the ShowDialog method to show the dialog box.
        Dim userClickedOK As DialogResult = openFD.ShowDialog

        ' Process input if the user clicked OK.
        If userClickedOK = IntConstants.GenerarInt(1400) Then
            Dim ficheroconRuta As String
            ficheroconRuta = openFD.FileName
            ' If Load throws, a message box shows and the sub exits before Tag or ModoCambios are
            ' touched. The stored path then still refers to the earlier picture.
            If ficheroconRuta.Length > IntConstants.GenerarInt(1404) Then
                Try
                    picImagenTPV.Load(ficheroconRuta)
                Catch exImg As Exception
                    MessageBox.Show(exImg.Message)
                    Exit Sub
                End Try
                picImagenTPV.Tag = ficheroconRuta
                If _canModify Then
                    If _isEditing2 Then
                        ModoCambios()
                    End If
                End If
            End If
        Else

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Clearing the shared reference makes the next Instance call build a new form instead of
    ''' activating a closed one.
    ''' </summary>
    Private Sub ClearInstanceOnClose(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _activeInstance = Nothing
    End Sub

    ''' <summary>
    ''' Image and Tag are both cleared so that neither the picture nor the path stored by
    ''' ObtenerFoto survives. As with the other edits, this only works while modification is allowed
    ''' and editing is active.
    ''' </summary>
    Private Sub HandleClearImageClick(sender As Object, e As EventArgs) Handles cmdQuitarImagen.Click
        If _canModify Then
            If _isEditing2 Then
                picImagenTPV.Image = Nothing
                picImagenTPV.Tag = ""
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the title image reveals the running assembly's name in lblDll.
    ''' </summary>
    Private Sub ShowAssemblyName(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = CBool(IntConstants.GenerarInt(1408))
    End Sub

#Region "Singleton"

    ''' <summary>
    ''' The first call creates the form from the arguments. Later calls ignore all arguments and
    ''' only activate the existing form until _activeInstance is cleared.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_Principal
        Get
            If _activeInstance Is Nothing Then
                _activeInstance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _activeInstance.Activate()
            End If
            Return _activeInstance
        End Get
    End Property

#End Region

    Public Sub lanzarPrincipal()

        ' _isEditing2 is set once before InitializeComponent and again afterwards. Change handlers
        ' that fire while controls are being created therefore see the first value, not the final
        ' one.
        _isEditing2 = CBool(IntConstants.GenerarInt(1412))
        InitializeComponent()
        _isEditing2 = CBool(IntConstants.GenerarInt(1416))
        'COLOREAR FORMULARIO
        _colorizer = New Utilidades.Colorear(_oleDbConnection, _dataSourceName, _backupPath, Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringConstants.GenerarString(3684) & Me.GetType.ToString)
        _colorizer.ColorearFormulario(Me)
        ' DIMENSIONAR FORMULARIO
        _formResizer.ObtenerDimensiones(_formWidth, _formHeight)
        _formResizer.CambiarTamaño(Me, Me.Width, Me.Height, _formWidth, _formHeight, CBool(IntConstants.GenerarInt(1420)))
        _formWidth = Me.Width
        _formHeight = Me.Height
        ' The permission is read last, after the controls exist. Every change handler depends on
        ' this flag.
        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
    End Sub


    Public Sub AbroConexionInformes()
        Dim DataSource As String '### Conexión Informes
        ' The report connection uses the same prefix as SelectDatabaseFile, with a file under the
        ' startup folder. It is created here but not opened.
        DataSource = StringConstants.GenerarString(3687) & Application.StartupPath & StringConstants.GenerarString(3780)
        _reportsConnection = New OleDb.OleDbConnection(DataSource)
        '### Fin Conexión Informes
    End Sub
    Private Sub SelectDatabaseFile()

        '##### Conexión  Access #####
        Dim openFD As OpenFileDialog = New OpenFileDialog

        ' Set filter options and filter index.
        openFD.Title = StringConstants.GenerarString(3811)
        openFD.InitialDirectory = Application.StartupPath
        openFD.Filter = StringConstants.GenerarString(3888)
        openFD.FilterIndex = IntConstants.GenerarInt(1424)
        openFD.RestoreDirectory = CBool(IntConstants.GenerarInt(1428))

        ' Call the ShowDialog method to show the dialog box.
        Dim userClickedOK As DialogResult = openFD.ShowDialog

        ' Process input if the user clicked OK.
        If userClickedOK = IntConstants.GenerarInt(1432) Then
            Try

                Dim ficheroconRuta As String
                ficheroconRuta = openFD.FileName
                If ficheroconRuta.Length > IntConstants.GenerarInt(1436) Then

                    Dim DataSource2 As String = StringConstants.GenerarString(3687) & ficheroconRuta
                    ' The new connection replaces the old one only if Open succeeds; otherwise the
                    ' error reaches the message box and the old connection is kept.
                    Dim nuevaConexion As New OleDb.OleDbConnection(DataSource2)
                    Try
                        nuevaConexion.Open()
                    Catch exAccc As Exception
                        nuevaConexion.Dispose()
                        Throw
                    End Try
                    _oleDbConnection = nuevaConexion

                End If
            Catch ex As Exception
                ' Both a failed Open, which is rethrown above, and any other error reach this
                ' message, which adds a fixed prefix to the exception text.
                MessageBox.Show(StringConstants.GenerarString(3949) & ex.Message)
            End Try
        Else

        End If

    End Sub
    Public Function obtenerNombreBD() As String
        Dim DB As String = ""
        ' The file name of the data source is split on a separator with a limit, and one piece is
        ' taken as the database name.
        DB = Split(System.IO.Path.GetFileName(_oleDbConnection.DataSource), StringConstants.GenerarString(4056), IntConstants.GenerarInt(1440), IntConstants.GenerarInt(1444))(IntConstants.GenerarInt(1448))
        ' If the lowercased connection string contains either marker, the connection's Database
        ' property is used instead. Or evaluates both tests, and the chosen name is returned
        ' uppercased.
        If LCase(_oleDbConnection.ConnectionString).Contains(StringConstants.GenerarString(4059)) Or LCase(_oleDbConnection.ConnectionString).Contains(StringConstants.GenerarString(4068)) Then
            DB = _oleDbConnection.Database
        End If
        obtenerNombreBD = UCase(DB)
    End Function

End Class
