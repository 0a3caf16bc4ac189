' Builds and fills the label design form. Both constructors gather the connection, the disk and
' processor suffix, the resizer and the language, then run the startup calls and check whether the
' connection string names a catalog. On Load, OnFormLoad builds the database wrapper and the
' license helper, then CargarDatosIniciales reads the parameters and branches on _codigoEtiqueta.
' Code 0 gives a blank form with default sizes and most groups hidden. Any other code loads
' printers and stored values, then locks the editable controls with DisableControls. LoadPrinters
' wraps each installed printer in a panel button that carries a PrinterOption.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class frm_disenoetiquetas
    Inherits System.Windows.Forms.Form

    Dim _isFormReady As Boolean = False
    Dim _letrasFP As Boolean = False
    Dim _mostrarFormasPago As Boolean = False
    Dim _dataSet As DataSet = New DataSet
    Dim _hayMigracion As Boolean = False
    Dim _tablaMigracion As String = ""
    ''' <summary>
    ''' Stays -1 unless CargarDatosIniciales finds a row for the current label code.
    ''' </summary>
    Dim _labelId As Long = -1
    Dim _labelName As String = ""
    Dim _restriccionModificar As Boolean = True
    Dim _initializing As Boolean = True
    Dim _lastName As String = ""
    ''' <summary>
    ''' Reset to 0 only in the empty-label branch of CargarDatosIniciales.
    ''' </summary>
    Dim _lineasActivadas As Integer = 0
    Dim _labelsPerRow As Integer = 78
    Dim _altoLineas As Integer = 78
    Dim _selectedPrinter As String = ""
    Dim _designName As String = ""
    Dim _fontSize As Integer = 38
    Dim _currentMode As String = StringPool.EncodedStrings.ReadEncodedString(12578)
    Dim _initialVariables As New Utilidades.VariablesIniciales
    ''' <summary>
    ''' Both constructors replace this with StringsBD.CarpetaImagenesLogoEnv when the connection
    ''' string names a catalog.
    ''' </summary>
    Dim _carpetaImagenesLogo As String = StringPool.EncodedStrings.ReadEncodedString(1306)
    ''' <summary>
    ''' Set to True only by the catalog check at the end of either constructor.
    ''' </summary>
    Dim _esEnvasado As Boolean = False

    'CONSTRUCTOR CON PARAMETROS----------------------------------
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, ByVal codigolista As Integer)
        ' In this constructor the caller supplies the connection, and the database wrapper is
        ' built directly over it.
        _connection = conexion
        _database = New Utilidades.ConexionBD(_connection)
        _diskName = disco
        _paperSize = proc
        _resizer = tamaño
        _language = idiomaTrad
        _codigoEtiqueta = codigolista

        ' Disk name plus paper size form the suffix that CargarDatosIniciales appends to the
        ' Etiquetas table name.
        _discoProcesador = _diskName + _paperSize
        AbroConexionInformes()
        _articleType = obtenerNombreBD()
        lanzarPrincipal()
        ApplyTranslation()
        ' Only this constructor resets _labelCount; the parameterless one leaves it as it was.
        _labelCount = -1
        ' The connection string is lower-cased before both Contains checks, and a match on either
        ' one marks the envasado case.
        If LCase(_database._conexion.ConnectionString).Contains(StringsBD.Catalog) Or LCase(_database._conexion.ConnectionString).Contains(StringsBD.InitialCatalog) Then
            'obtener la BD que tiene en el catálogo de la conexión
            'solo las versiones envasado
            _esEnvasado = True
            _carpetaImagenesLogo = StringsBD.CarpetaImagenesLogoEnv
        End If
    End Sub

    ''' <summary>
    ''' Parameterless form: disk and processor come from FrmMenu instead of the caller, and the
    ''' resizer is built here.
    ''' </summary>
    Public Sub New()

        FrmMenu.ObtenerDisco_Procesador(_diskName, _paperSize)
        _discoProcesador = _diskName + _paperSize

        AbroConexionInformes()

        'abrimos la conexion de informes
        _database = Utilidades.ConexionBD.AbrirConexion
        _connection = _database._conexion
        _connection = _database._conexion
        _connection = _database._conexion
        _connection = _database._conexion
        _articleType = obtenerNombreBD()
        ' Built from the connection, disk name and paper size; the other constructor receives a
        ' ready-made resizer instead.
        _resizer = New Utilidades.Redimensionar(_connection, _diskName, _paperSize)
        lanzarPrincipal()
        ApplyTranslation()
        If LCase(_database._conexion.ConnectionString).Contains(StringsBD.Catalog) Or LCase(_database._conexion.ConnectionString).Contains(StringsBD.InitialCatalog) Then
            'obtener la BD que tiene en el catálogo de la conexión
            'solo las versiones envasado
            _esEnvasado = True
            _carpetaImagenesLogo = StringsBD.CarpetaImagenesLogoEnv
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first row. _hayMigracion becomes True, and _tablaMigracion takes the table
    ''' name, only when DatosMigracion equals one of the two encoded values. Null, empty or any
    ''' other value leaves False and "". With no row, the values set at the top stand.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        _tablaMigracion = ""
        _hayMigracion = False
        Dim dr As OleDb.OleDbDataReader = _database.ConsultaBD(Stringsbd.LeerDatosMigracion)
        If dr.Read Then
            If IsDBNull(dr.Item(Stringsbd.DatosMigracion)) Then
                _hayMigracion = False
                _tablaMigracion = ""
            Else
                ' Late-bound comparison; an empty value only confirms the False and "" already
                ' set, and the two checks below still run.
                If dr.Item(Stringsbd.DatosMigracion) = "" Then
                    _hayMigracion = False
                    _tablaMigracion = ""
                End If

                ' The two encoded checks are independent, and either one takes the table name from
                ' the NombreTabla column of the same row.
                If dr.Item(Stringsbd.DatosMigracion) = StringPool.EncodedStrings.ReadEncodedString(11936) Then
                    _hayMigracion = True
                    _tablaMigracion = dr.Item(Stringsbd.NombreTabla)
                End If

                If dr.Item(Stringsbd.DatosMigracion) = StringPool.EncodedStrings.ReadEncodedString(11964) Then
                    _hayMigracion = True
                    _tablaMigracion = dr.Item(Stringsbd.NombreTabla)
                End If

            End If


        End If
    End Sub




    ''' <summary>
    ''' Exit button: the result is OK even though nothing is saved, and _instance is cleared before
    ''' the form closes.
    ''' </summary>
    Private Sub AcceptAndClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        'salimos sin guardar cambios
        _instance = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Clears the name box so nothing typed stays in the control after close.
        txt_nombreetiqueta.Text = ""
        Me.Close()

    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The wrapper is rebuilt over _connection, so both constructors end with a wrapper on the
        ' same connection before any query runs.
        _database = New Utilidades.ConexionBD(_connection)
        ' Uses _articleType, which a constructor fetched earlier, together with the disk name,
        ' paper size and startup path.
        _licenseManager = New Utilidades.Utilidades1(_database, _diskName, _paperSize, _articleType, Application.StartupPath)

        fr_horizontal.BackColor = _colorizer.ObtenerColor_Barras

        ' Runs last because it needs _database and the colours set just above.
        CargarDatosIniciales()


    End Sub

    Sub CargarDatosIniciales()
        Dim dr As OleDb.OleDbDataReader = _database.ConsultaBD(Stringsbd.Param_Etq)
        If dr.Read Then
            ' Any nonzero value gives True and zero gives False; with no parameter row both flags
            ' keep their False defaults.
            _mostrarFormasPago = IIf(dr.Item(Stringsbd.MostrarFormasPago) = 0, False, True)
            _letrasFP = IIf(dr.Item(Stringsbd.LetrasFP) = 0, False, True)

        End If
        ' The reader is closed before the variable is reused for the label query.
        dr.Close()
        'cargar los datos de etiqueta
        dr = _database.ConsultaBD(StringsBD.SelectTodoFrom + TablasBD.Etiquetas + _discoProcesador + StringsBD.WhereCodigoEtiqueta & _codigoEtiqueta)
        If dr.Read Then
            ' With no matching row, _labelId stays -1 and _nombreEtiqueta keeps its earlier value.
            _labelId = dr.Item(Stringsbd.CodigoEtiquetas)
            _nombreEtiqueta = dr.Item(Stringsbd.Nombreetiqueta)
        End If
        dr.Close()


        ' The branch depends only on _codigoEtiqueta, not on whether the query above returned a
        ' row.
        If _codigoEtiqueta = 0 Then
            'no hay ninguna etiqueta...
            bt_on_codigobarras.Valor = False
            bt_on_color.Valor = False
            bt_on_nombre.Valor = False
            bt_on_pvp.Valor = False
            bt_on_talla.Valor = False
            _lineasActivadas = 0

            ' Defaults for a new label: all six margin boxes 0, one label per row and column, a
            ' label 40 high by 80 wide, and paper 297 high by 210 wide.
            txt_a.Text = 0
            txt_b.Text = 0
            txt_c.Text = 0
            txt_d.Text = 0
            txt_e.Text = 0
            txt_f.Text = 0
            txt_etiqxfila.Text = 1
            txt_etixcol.Text = 1

            txt_altoetiqueta.Text = 40
            txt_anchoetiqueta.Text = 80

            txt_altopapel.Text = 297
            txt_anchopapel.Text = 210
            ' Printer buttons are still built here, though their panel is hidden just below.
            LoadPrinters()
            Group_datos.Visible = False
            Group_impresora.Visible = False
            panel_impresoras.Visible = False
            Group_tamano.Visible = False
            Group_margenes.Visible = False
            bt_probar.Visible = False
            Group_diseno.Visible = False
            cmdGuardarDiseño.Visible = False
            ' Only the name box is highlighted and focused, so the name is entered before the
            ' other groups appear.
            txt_nombreetiqueta.BackColor = _colorizer.ObtenerColor_Foco
            txt_nombreetiqueta.Focus()


        Else

            ' LoadLabelData makes the other groups visible, so only the printer ones are set here.
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
            LoadPrinters()
            LoadLabelData()
            cmd_modificar.Visible = True
            cmdGuardarDiseño.Visible = False
            ' Stored values are locked after loading; only cmd_modificar is made visible among the
            ' edit buttons.
            DisableControls()
            bt_probar.Visible = True
        End If
        ' Places the name box right after its caption, whatever width the translated caption has.
        txt_nombreetiqueta.Left = lb_nombreetiqueta.Left + lb_nombreetiqueta.Width

    End Sub

    ''' <summary>
    ''' EnableControls switches exactly the same controls back on; txt_etiqxfila belongs to neither
    ''' set, so its Enabled state never changes here.
    ''' </summary>
    Private Sub DisableControls()
        bt_on_nombre.Enabled = False
        bt_on_talla.Enabled = False
        bt_on_color.Enabled = False
        bt_on_pvp.Enabled = False
        bt_on_codigobarras.Enabled = False
        check_nombre_neg.Enabled = False
        check_talla_neg.Enabled = False
        check_color_neg.Enabled = False
        check_pvp_neg.Enabled = False
        check_codigo_neg.Enabled = False
        panel_impresoras.Enabled = False
        txt_altopapel.Enabled = False
        txt_anchopapel.Enabled = False
        txt_etixcol.Enabled = False
        txt_altoetiqueta.Enabled = False
        txt_anchoetiqueta.Enabled = False
        txt_a.Enabled = False
        txt_b.Enabled = False
        txt_c.Enabled = False
        txt_d.Enabled = False
        txt_e.Enabled = False
        txt_f.Enabled = False

    End Sub
    Private Sub EnableControls()
        bt_on_nombre.Enabled = True
        bt_on_talla.Enabled = True
        bt_on_color.Enabled = True
        bt_on_pvp.Enabled = True
        bt_on_codigobarras.Enabled = True
        check_nombre_neg.Enabled = True
        check_talla_neg.Enabled = True
        check_color_neg.Enabled = True
        check_pvp_neg.Enabled = True
        check_codigo_neg.Enabled = True
        panel_impresoras.Enabled = True
        txt_altopapel.Enabled = True
        txt_anchopapel.Enabled = True
        txt_etixcol.Enabled = True
        txt_altoetiqueta.Enabled = True
        txt_anchoetiqueta.Enabled = True
        txt_a.Enabled = True
        txt_b.Enabled = True
        txt_c.Enabled = True
        txt_d.Enabled = True
        txt_e.Enabled = True
        txt_f.Enabled = True

    End Sub

    ''' <summary>
    ''' _codigoEtiqueta is used as the label code in the query. Each row read overwrites the same controls,
    ''' so with several rows the last one wins. A field is on only when its stored value equals 1.
    ''' </summary>
    Private Sub LoadLabelData()
        ' All groups are shown before the query, so they stay visible even when no row comes back.
        Group_datos.Visible = True
        Group_diseno.Visible = True
        Group_impresora.Visible = True
        panel_impresoras.Visible = True
        Group_margenes.Visible = True
        Group_tamano.Visible = True


        ' Unlike CargarDatosIniciales, this query uses the Etiquetas table without the
        ' _discoProcesador suffix.
        Dim strsql As String = StringsBD.SelectTodoFrom + TablasBD.Etiquetas + StringsBD.WhereCodigoEtiqueta & _codigoEtiqueta
        Dim dr As OleDb.OleDbDataReader = _database.ConsultaBD(strsql)
        Dim activo As String
        Dim valor As String
        ' The code is shown whether or not a row is found.
        lb_codigoetiqueta.Text = CStr(_codigoEtiqueta)
        Do While dr.Read

            txt_nombreetiqueta.Text = dr.Item(StringsbD.Nombreetiqueta)

            activo = dr.Item(StringsBD.NombreCampo)
            ' activo is a String, so the stored value is converted for the comparison with 1; any
            ' value other than 1 switches the field off.
            If activo = 1 Then
                bt_on_nombre.Valor = True
                ' The line box is only ever made visible here; the Else branch changes the switch
                ' alone.
                txtLinea_nombre.Visible = True
            Else
                bt_on_nombre.Valor = False
            End If

            valor = dr.Item(StringsBD.Negrita)
            If valor = 1 Then
                check_nombre_neg.Checked = True
            Else
                check_nombre_neg.Checked = False
            End If

            activo = dr.Item(StringsBD.Talla)
            If activo = 1 Then
                bt_on_talla.Valor = True
                txtLinea_talla.Visible = True
            Else
                bt_on_talla.Valor = False
            End If

            valor = dr.Item(StringsBD.NegritaTalla)
            If valor = 1 Then
                check_talla_neg.Checked = True
            Else
                check_talla_neg.Checked = False
            End If

            activo = dr.Item(StringsBD.Color)
            If activo = 1 Then
                bt_on_color.Valor = True
                txtLinea_color.Visible = True
            Else
                bt_on_color.Valor = False
            End If

            valor = dr.Item(StringsBD.NegritaColor)
            If valor = 1 Then
                check_color_neg.Checked = True
            Else
                check_color_neg.Checked = False
            End If


            activo = dr.Item(StringsbD.Pvp)
            If activo = 1 Then
                bt_on_pvp.Valor = True
                txtLinea_pvp.Visible = True
            Else
                bt_on_pvp.Valor = False
            End If
            valor = dr.Item(StringsBD.NegritaPvp)
            If valor = 1 Then
                check_pvp_neg.Checked = True
            Else
                check_pvp_neg.Checked = False
            End If

            activo = dr.Item(StringsBD.CodigoBarras)
            If activo = 1 Then
                bt_on_codigobarras.Valor = True
                txtCodBarras.Visible = True
            Else
                bt_on_codigobarras.Valor = False
            End If

            valor = dr.Item(StringsBD.NegritaCodigo)
            If valor = 1 Then
                check_codigo_neg.Checked = True
            Else
                check_codigo_neg.Checked = False
            End If


            ' The shown text is the Idiomas.Traducir._sts prefix followed by the stored printer name.
            lb_impresora.Text = Idiomas.Traducir._sts + dr.Item(Stringsbd.ImpresoraElegida)
            ' Margin boxes a to f hold top, bottom, left, right, separation and characters per
            ' column, in that order.
            txt_a.Text = dr.Item(StringsBD.top)
            txt_b.Text = dr.Item(StringsBD.margin_bottom)
            txt_c.Text = dr.Item(StringsBD.margin_left)
            txt_d.Text = dr.Item(StringsBD.margin_right)
            txt_e.Text = dr.Item(StringsBD.separacion)
            txt_f.Text = dr.Item(StringsBD.numcharcol)
            txt_etiqxfila.Text = dr.Item(StringsBD.etiqxfila)
            txt_etixcol.Text = dr.Item(StringsBD.etiqxcol)
            txt_altoetiqueta.Text = dr.Item(StringsBD.textHeight)
            txt_anchoetiqueta.Text = dr.Item(StringsBD.textWidth)
            txt_altopapel.Text = dr.Item(StringsBD.paperheight)
            txt_anchopapel.Text = dr.Item(StringsBD.paperwidth)
        Loop
    End Sub

    'carga los nombres de impresoras en el panel
    Private Sub LoadPrinters()
        ' cont counts printers so that each button gets a colour index.
        Dim cont As Integer = 0
        Dim res As Integer
        Dim NewList As New List(Of Object)
        Dim IndiceImpresora As String
        For Each IndiceImpresora In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            objpanel_Imp = New PanelTactil.ObjetoPanel
            ' Cycles colour indexes 0 to 3: the fifth printer (cont 4) gets index 0 again.
            res = cont Mod 4

            objpanel_Imp.ColorBoton = GetChildColor(res)
            objpanel_Imp.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Imp.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Imp.TextoBoton = IndiceImpresora.ToString
            objpanel_Imp.FuenteTextoBoton = New Font("Times New Roman", 9, FontStyle.Bold)
            objpanel_Imp.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
            objpanel_Imp.ColorMarcoBoton = _colorizer.ObtenerColor_MarcoBoton
            objpanel_Imp.MostrarImagen = False
            objpanel_Imp.VisibleLabel = False


            ' Each button carries the current label name and its own printer name for
            ' ShowPrinterSelection to read.
            Dim _obj As PrinterOption = New PrinterOption(_nombreEtiqueta, IndiceImpresora.ToString)
            objpanel_Imp.Valor = _obj
            ' A new handler is attached to each new button object, one per printer.
            AddHandler objpanel_Imp.ClickBoton, AddressOf ShowPrinterSelection

            NewList.Add(objpanel_Imp)

            cont += 1
        Next

        ' Every button goes to the panel in one call; with no printers installed an empty list is
        ' passed.
        Me.panel_impresoras.MostrarLista(NewList)
    End Sub

    ''' <summary>
    ''' Pairs a value with a printer name. LoadPrinters passes _nombreEtiqueta as the first argument,
    ''' stored in objImagen, and the printer name as the second.
    ''' </summary>
    Public Class PrinterOption
        ''' <summary>
        ''' Both fields are public, so callers can read or replace them after construction.
        ''' </summary>
        Public Sub New(ByVal carpetaimagen As String, ByVal NombreProducto As String)
            objImagen = carpetaimagen
            impresora = NombreProducto
        End Sub
        Public objImagen As String

        Public impresora As String

    End Class

End Class
